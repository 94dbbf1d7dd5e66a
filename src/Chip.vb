Option Strict Off
Option Explicit On
Imports System
Imports System.Drawing.Printing
Partial Public Class Chip
	Inherits System.Windows.Forms.Form
End Class
