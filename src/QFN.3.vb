Partial Public Class QFN
    Inherits System.Windows.Forms.Form

End Class
