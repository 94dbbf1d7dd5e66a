' Declares some of the SO form's controls as WithEvents fields, so methods of the class can bind
' to their events with Handles clauses.
Partial Public Class SO
    Inherits System.Windows.Forms.Form

#Region "Controls"

    ''' <summary>
    ''' Each field is Nothing until assigned, and every assignment moves any Handles-bound handlers
    ''' to the new control.
    ''' </summary>
    Friend WithEvents TextBoxWarnHeader As System.Windows.Forms.TextBox
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
    Friend WithEvents ButtonMsgboxSize As System.Windows.Forms.Button
    Friend WithEvents TextBoxMessage As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCloseSearch As System.Windows.Forms.Button
    Friend WithEvents TabPageSettings As System.Windows.Forms.TabPage
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    Friend WithEvents ToolBarSeparator1 As System.Windows.Forms.ToolBarButton

#End Region

End Class
