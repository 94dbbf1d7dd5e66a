Partial Class QFN
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelMsgbox As System.Windows.Forms.Panel
    Friend WithEvents TextBoxWarnHeader As System.Windows.Forms.TextBox
    Friend WithEvents ButtonMsgboxSize As System.Windows.Forms.Button
    Friend WithEvents TextBoxMessage As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCloseSearch As System.Windows.Forms.Button
    Friend WithEvents TabPageSettings As System.Windows.Forms.TabPage
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPullback As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabelSideMax As System.Windows.Forms.Label
    Friend WithEvents LabelSideMin As System.Windows.Forms.Label
    Friend WithEvents LabelOuterGoal As System.Windows.Forms.Label
    Friend WithEvents LabelOuterMin As System.Windows.Forms.Label
    Friend WithEvents LabelouterMax As System.Windows.Forms.Label
    Friend WithEvents PanelSettings As System.Windows.Forms.Panel
    Friend WithEvents LabelSideGoal As System.Windows.Forms.Label
    Friend WithEvents PanelEnvironToeHeel As System.Windows.Forms.Panel
    Friend WithEvents PanelSolderJointToeHeel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBoxBmax As System.Windows.Forms.TextBox
    Friend WithEvents LabelB As System.Windows.Forms.Label
    Friend WithEvents TextBoxBmin As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAmax As System.Windows.Forms.TextBox
    Friend WithEvents LabelA As System.Windows.Forms.Label
    Friend WithEvents TextBoxAmin As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPinsB As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPinsA As System.Windows.Forms.TextBox
    Friend WithEvents PanelCompPullback As System.Windows.Forms.Panel
    Friend WithEvents LabelPullback As System.Windows.Forms.Label
    Friend WithEvents TextBoxPullback As System.Windows.Forms.TextBox
    Friend WithEvents ToolBarSeparator1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
    Friend WithEvents PanelSolderJointPeriphery As System.Windows.Forms.Panel
End Class
