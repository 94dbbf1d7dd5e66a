' Holds the private state of the QFP form, a partial Windows Forms class, including integer
' dimension fields that are compiled only while the QFP_DLL constant stays False.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.Management

#Const QFP_DLL = False
Partial Public Class QFP
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private QFPLandName() As String
    Private ListviewSelectedPart As String
    Private txtWarning As String
    Private LandName As String

    Private grBackcolor As System.Drawing.Color

    Private TrimSide As Boolean
    Private EnablePreview As Boolean
#If QFP_DLL = False Then
    ''' <summary>
    ''' Every name in a comma list that shares one As clause is an Integer starting at 0, and
    ''' setting QFP_DLL to True drops these fields from the class.
    ''' </summary>
    Private HalfBodyA, BodyZ, HalfBodyZ, BodyZ3 As Integer
    Private LeadL1, LeadL2 As Integer
    Private OriginLead1BH As Integer
    Private OriginLeadnAH, OriginLeadnAW, OriginLeadnBW As Integer
    Private PinCountA2, PinCountB2, PinCount As Integer
    Private TermZ As Integer
    Private PadC1, PadC2 As Integer
    Private HalfC2, HalfTermW, TermZ2 As Integer
#End If
    Private DrawScaleInit As Single
    Private OriginPadnAH As Integer
    Private OriginTermT As Integer

    Private SearchLandName As String
    Private LandNameColumn As Integer
    Private NumberofAttributes As Integer
    ''' <summary>
    ''' Attributes is a string array left Nothing until it is assigned, while Attribute on the same
    ''' line is a single String.
    ''' </summary>
    Private Attributes() As String, Attribute As String
    Private Values() As String
    Private ColumnText() As String
    Private LItem As System.Windows.Forms.ListViewItem
    Private LItems As System.Windows.Forms.ListView.SelectedListViewItemCollection
    Private NewSearchStr As String
    Private DatPath, DatFile As String

    Private PageNumber As Integer


#End Region    'Windows Form Designer generated code 

End Class 'QFP
