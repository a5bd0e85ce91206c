' Stand-in for the Windows Script Host's COM object "wscript.shell": its registry calls, handed on to
' Microsoft.Win32.Registry. Paths are "HKCU\key\...\value"; reading a missing value is an error, as on Windows.
Imports Microsoft.Win32
Imports System.Runtime.InteropServices

<ProgId("wscript.shell")>
Public Class WScriptShell

    Private Shared Function OpenKey(path As String, writable As Boolean, ByRef valueName As String) As RegistryKey
        Dim parts As String() = path.Split(New Char() {"\"c}, 2)
        ' Only HKCU and HKEY_CURRENT_USER roots are accepted here, whereas the Windows Script Host
        ' object also reads and writes other hives such as HKLM.
        If parts.Length < 2 OrElse (parts(0).ToUpperInvariant() <> "HKCU" AndAlso parts(0).ToUpperInvariant() <> "HKEY_CURRENT_USER") Then
            Throw New ArgumentException("Invalid root in registry key """ & path & """.")
        End If
        Dim keyPath As String = parts(1).Substring(0, Math.Max(0, parts(1).LastIndexOf("\"c)))
        valueName = parts(1).Substring(parts(1).LastIndexOf("\"c) + 1)
        If writable Then Return Registry.CurrentUser.CreateSubKey(keyPath)
        Return Registry.CurrentUser.OpenSubKey(keyPath)
    End Function

    Public Function RegRead(path As String) As Object
        Dim valueName As String = Nothing
        Using key As RegistryKey = OpenKey(path, False, valueName)
            Dim value As Object = If(key Is Nothing, Nothing, key.GetValue(valueName))
            If value Is Nothing Then Throw New IO.FileNotFoundException("Unable to open registry key """ & path & """ for reading.")
            Return value
        End Using
    End Function

    Public Sub RegWrite(path As String, value As Object)
        Dim valueName As String = Nothing
        Using key As RegistryKey = OpenKey(path, True, valueName)
            key.SetValue(valueName, value)
        End Using
    End Sub
End Class
