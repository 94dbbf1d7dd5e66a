Partial Class Wiz1_IO
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ToolBarSeparator1 As System.Windows.Forms.ToolBarButton
End Class
