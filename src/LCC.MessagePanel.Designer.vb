Partial Class LCC
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelMsgbox As System.Windows.Forms.Panel
    Friend WithEvents TextBoxWarnHeader As System.Windows.Forms.TextBox
    Friend WithEvents ButtonMsgboxSize As System.Windows.Forms.Button
    Friend WithEvents TextBoxMessage As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCloseSearch As System.Windows.Forms.Button
    Friend WithEvents TabPageSettings As System.Windows.Forms.TabPage
    Friend WithEvents PanelSettings As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    Friend WithEvents ToolBarSeparator1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
End Class
