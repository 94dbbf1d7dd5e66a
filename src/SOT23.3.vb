Imports System.Math
Partial Public Class SOT23
    Inherits System.Windows.Forms.Form

End Class
