' Stand-in for the Windows Script Host's "WScript.Shell" COM object (outside code, absent on Mono/Linux).
' CreateObject("WScript.Shell") finds this class by its ProgId. Only the members the program calls:
' RegRead and RegWrite, keeping the values in the registry (Mono's registry through Microsoft.Win32.Registry).
' A name is "ROOT\key\...\value"; ROOT is HKLM/HKEY_LOCAL_MACHINE, HKCU/HKEY_CURRENT_USER,
' HKCR/HKEY_CLASSES_ROOT or HKU/HKEY_USERS. Like the original, reading a missing value throws.
Option Strict Off
Option Explicit On

<System.Runtime.InteropServices.ComVisible(True), System.Runtime.InteropServices.ProgId("WScript.Shell")> _
Public Class WScriptShell

    Private Shared Function RootKey(ByVal name As String) As Microsoft.Win32.RegistryKey
        Select Case name.ToUpper()
            Case "HKLM", "HKEY_LOCAL_MACHINE" : Return Microsoft.Win32.Registry.LocalMachine
            Case "HKCU", "HKEY_CURRENT_USER" : Return Microsoft.Win32.Registry.CurrentUser
            Case "HKCR", "HKEY_CLASSES_ROOT" : Return Microsoft.Win32.Registry.ClassesRoot
            Case "HKU", "HKEY_USERS" : Return Microsoft.Win32.Registry.Users
        End Select
        Throw New System.ArgumentException("Invalid root in registry key """ & name & """.")
    End Function

    ' Splits "ROOT\sub\key\value" into the root, the sub key path and the value name.
    Private Shared Sub SplitName(ByVal name As String, ByRef root As Microsoft.Win32.RegistryKey, ByRef subKey As String, ByRef valueName As String)
        Dim first As Integer = name.IndexOf("\")
        Dim last As Integer = name.LastIndexOf("\")
        If first < 0 Then Throw New System.ArgumentException("Invalid registry key """ & name & """.")
        root = RootKey(name.Substring(0, first))
        subKey = name.Substring(first + 1, last - first).Trim("\"c)
        valueName = name.Substring(last + 1)
    End Sub

    Public Function RegRead(ByVal name As String) As Object
        Dim root As Microsoft.Win32.RegistryKey = Nothing
        Dim subKey As String = Nothing
        Dim valueName As String = Nothing
        SplitName(name, root, subKey, valueName)
        Dim key As Microsoft.Win32.RegistryKey = root.OpenSubKey(subKey)
        If key Is Nothing Then Throw New System.IO.IOException("Unable to open registry key """ & name & """ for reading.")
        Try
            Dim value As Object = key.GetValue(valueName)
            If value Is Nothing Then Throw New System.IO.IOException("Unable to open registry key """ & name & """ for reading.")
            Return value
        Finally
            key.Close()
        End Try
    End Function

    Public Sub RegWrite(ByVal name As String, ByVal value As Object, Optional ByVal type As String = "REG_SZ")
        Dim root As Microsoft.Win32.RegistryKey = Nothing
        Dim subKey As String = Nothing
        Dim valueName As String = Nothing
        SplitName(name, root, subKey, valueName)
        Dim key As Microsoft.Win32.RegistryKey = root.CreateSubKey(subKey)
        Try
            Select Case type.ToUpper()
                Case "REG_DWORD" : key.SetValue(valueName, CInt(value), Microsoft.Win32.RegistryValueKind.DWord)
                Case "REG_EXPAND_SZ" : key.SetValue(valueName, CStr(value), Microsoft.Win32.RegistryValueKind.ExpandString)
                Case "REG_BINARY" : key.SetValue(valueName, System.BitConverter.GetBytes(CInt(value)), Microsoft.Win32.RegistryValueKind.Binary)
                Case Else : key.SetValue(valueName, CStr(value), Microsoft.Win32.RegistryValueKind.String)
            End Select
        Finally
            key.Close()
        End Try
    End Sub

End Class
