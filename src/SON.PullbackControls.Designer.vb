Partial Class SON
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelSolderJointToeHeel1 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PanelSettings As System.Windows.Forms.Panel
    Friend WithEvents PanelEnvironToeHeel As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxAmin As System.Windows.Forms.TextBox
    Friend WithEvents PanelCompPullback As System.Windows.Forms.Panel
    Friend WithEvents TextBoxPullback As System.Windows.Forms.TextBox
    Friend WithEvents LabelPullback As System.Windows.Forms.Label
    Friend WithEvents TextBoxAmax As System.Windows.Forms.TextBox
    Friend WithEvents ToolBarSeparator1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
End Class
