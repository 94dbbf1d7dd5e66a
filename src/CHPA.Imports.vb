Option Strict Off
Option Explicit On

Imports System.Math
Imports Microsoft.Office.Interop


Partial Public Class CHPA
    Inherits System.Windows.Forms.Form
#Region "Windows form Designer generated code "
#End Region
End Class
