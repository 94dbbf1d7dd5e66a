Partial Class Search
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolBarXRef As System.Windows.Forms.ToolBar
    Friend WithEvents LabelXrefHeader As System.Windows.Forms.Label
    Friend WithEvents PanelSplitBottom As System.Windows.Forms.Panel
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents PanelSplitBottomRight As System.Windows.Forms.Panel
    Friend WithEvents LabelSearchListResults As System.Windows.Forms.Label
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents PanelSplitBottomLeft As System.Windows.Forms.Panel
    Friend WithEvents ButtonsearchListGo As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TreeView2 As System.Windows.Forms.TreeView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ComboBoxMfr As System.Windows.Forms.ComboBox
    Friend WithEvents LabelMfr As System.Windows.Forms.Label
    Friend WithEvents ToolBarButtonVerify As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarSeparator1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarSeparate1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarSeparate3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents TextBoxSearchList As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSearchWord As System.Windows.Forms.TextBox
    Friend WithEvents ToolBarButtonOpenXRef As System.Windows.Forms.ToolBarButton
End Class
