' Stand-in for the Windows script runtime's FileSystemObject (ProgId "Scripting.FileSystemObject"),
' reached through CreateObject("scripting.filesystemobject"). Only CreateTextFile is provided; it
' returns a text writer with Write, WriteLine and Close, writing ANSI text with CRLF line ends.

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

<ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject

    Public Function CreateTextFile(ByVal FileName As String, Optional ByVal Overwrite As Boolean = True, Optional ByVal Unicode As Boolean = False) As TextStream
        If Not Overwrite AndAlso File.Exists(FileName) Then
            Throw New IOException("File already exists: " & FileName)
        End If
        Dim enc As Encoding
        If Unicode Then enc = New UnicodeEncoding(False, True) Else enc = Encoding.Default
        Return New TextStream(New StreamWriter(FileName, False, enc))
    End Function

End Class

Public Class TextStream

    Private ReadOnly writer As StreamWriter

    Friend Sub New(ByVal w As StreamWriter)
        writer = w
        writer.NewLine = vbCrLf
    End Sub

    Public Sub Write(ByVal Text As String)
        writer.Write(Text)
    End Sub

    Public Sub WriteLine(Optional ByVal Text As String = "")
        writer.WriteLine(Text)
    End Sub

    Public Sub Close()
        writer.Close()
    End Sub

End Class
