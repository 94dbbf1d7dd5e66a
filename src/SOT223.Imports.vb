Imports System.Drawing.Drawing2D
Imports System.Math
Imports String_Library.StringLib
Imports ELMEDEX.Standard_Tape
Imports ELMEDEX.Standard_Reel
Partial Public Class SOT223
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

End Class
