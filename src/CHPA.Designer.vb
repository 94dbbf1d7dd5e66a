Partial Class CHPA
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtPinsTotal As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
    Friend WithEvents PanelSettings1 As System.Windows.Forms.Panel
    Friend WithEvents PanelSettings2 As System.Windows.Forms.Panel
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents PanelMsgbox As System.Windows.Forms.Panel
    Friend WithEvents TextBoxWarnHeader As System.Windows.Forms.TextBox
    Friend WithEvents ButtonMsgboxSize As System.Windows.Forms.Button
    Friend WithEvents TextBoxMessage As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCloseSearch As System.Windows.Forms.Button
    Friend WithEvents TabPageSettings As System.Windows.Forms.TabPage
    Friend WithEvents ToolBarButtonPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarSeparator1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonWizard As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonWeb As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarSeparator2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonPref As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
End Class
