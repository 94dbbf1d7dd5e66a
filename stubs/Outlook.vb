' Stand-in for the Outlook host program (Microsoft.Office.Interop.Outlook), reached through
' CreateObject("Outlook.Application"). Only the members the wizard calls are provided. Send puts the
' message with its attachments into the "Outbox" folder under the current directory as an .eml file,
' using System.Net.Mail's pickup-directory delivery.

Imports System.IO
Imports System.Net.Mail
Imports System.Runtime.InteropServices

Namespace Global.Microsoft.Office.Interop.Outlook

    Public Enum OlItemType
        olMailItem = 0
    End Enum

    <ProgId("Outlook.Application")>
    Public Class Application

        ''' <summary>
        ''' The Type argument is ignored here and a new namespace is returned on each call, while
        ''' Outlook itself accepts only "MAPI".
        ''' </summary>
        Public Function GetNamespace(ByVal Type As String) As [NameSpace]
            Return New [NameSpace]()
        End Function

        Public Function CreateItem(ByVal ItemType As OlItemType) As Object
            If ItemType <> OlItemType.olMailItem Then Throw New NotSupportedException("Only mail items can be created.")
            Return New MailItem()
        End Function

    End Class

    Public Class [NameSpace]

        ''' <summary>
        ''' Logon and Logoff do nothing in this stub, unlike Outlook, which logs on to or off a mail
        ''' profile.
        ''' </summary>
        Public Sub Logon(Optional ByVal Profile As Object = Nothing, Optional ByVal Password As Object = Nothing, Optional ByVal ShowDialog As Object = Nothing, Optional ByVal NewSession As Object = Nothing)
        End Sub

        Public Sub Logoff()
        End Sub

    End Class

    Public Class Attachments

        Friend ReadOnly Files As New List(Of String)

        Public Sub Add(ByVal Source As Object, Optional ByVal Type As Object = Nothing, Optional ByVal Position As Object = Nothing, Optional ByVal DisplayName As Object = Nothing)
            Files.Add(CStr(Source))
        End Sub

    End Class

    Public Class MailItem

        Public [To] As String
        Public CC As String
        Public BCC As String
        Public Subject As String
        Public Body As String
        Public ReadOnly Attachments As New Attachments

        Public Sub Send()
            Dim outbox As String = Path.Combine(Directory.GetCurrentDirectory(), "Outbox")
            Directory.CreateDirectory(outbox)
            Using msg As New MailMessage()
                msg.From = New MailAddress(Environment.UserName & "@" & Environment.MachineName)
                AddAddresses(msg.To, [To])
                AddAddresses(msg.CC, CC)
                AddAddresses(msg.Bcc, BCC)
                msg.Subject = Subject
                msg.Body = Body
                For Each f As String In Attachments.Files
                    msg.Attachments.Add(New Attachment(f))
                Next
                Dim client As New SmtpClient()
                client.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory
                client.PickupDirectoryLocation = outbox
                client.Send(msg)
            End Using
        End Sub

        Private Shared Sub AddAddresses(ByVal list As MailAddressCollection, ByVal addresses As String)
            If addresses Is Nothing Then Return
            For Each a As String In addresses.Split(";"c, ","c)
                If a.Trim() <> "" Then list.Add(a.Trim())
            Next
        End Sub

    End Class

End Namespace
