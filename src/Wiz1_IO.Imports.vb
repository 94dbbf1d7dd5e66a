Imports System.Management
Imports System.Data.SqlClient
Imports System.Security
Imports System.ComponentModel
Partial Public Class Wiz1_IO
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

End Class
