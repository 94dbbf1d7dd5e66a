Partial Class MLD
#Region "Windows Form Designer generated code "
    Inherits System.Windows.Forms.Form
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItemHome As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemZoomIn As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemZoomOut As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPanUp As System.Windows.Forms.MenuItem
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents txtOutSideGoal As System.Windows.Forms.Label
    Friend WithEvents MenuItemPanDown As System.Windows.Forms.MenuItem
    Friend WithEvents txtInsideGoal As System.Windows.Forms.Label
    Friend WithEvents MenuItemPanLeft As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPanRight As System.Windows.Forms.MenuItem
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents txtSideGoal As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSettings As System.Windows.Forms.GroupBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents txtGrid As System.Windows.Forms.Label
    Friend WithEvents CheckBoxGridOn As System.Windows.Forms.CheckBox
    Friend WithEvents LabelGrid As System.Windows.Forms.Label
    Friend WithEvents PanelEnvironment As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxEnvironment As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBoxPreview As System.Windows.Forms.PictureBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents TextBoxlandName As System.Windows.Forms.TextBox
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents PanelMsgbox As System.Windows.Forms.Panel
    Friend WithEvents TextBoxWarnHeader As System.Windows.Forms.TextBox
    Friend WithEvents ButtonMsgboxSize As System.Windows.Forms.Button
    Friend WithEvents TextBoxMessage As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCloseSearch As System.Windows.Forms.Button
    Friend WithEvents TabPageSettings As System.Windows.Forms.TabPage
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    Friend WithEvents ToolBarButtonPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarSeparator1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonWizard As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonWeb As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarSeparator2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonPref As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
#End Region
End Class
