Imports System.Drawing.Drawing2D
Partial Public Class CHPA
    Inherits System.Windows.Forms.Form

End Class
