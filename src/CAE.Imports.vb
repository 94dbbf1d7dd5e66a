Imports System.Drawing.Drawing2D
Imports System.Convert
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Windows.Forms.Application
Partial Public Class CAE
    Inherits System.Windows.Forms.Form
End Class
