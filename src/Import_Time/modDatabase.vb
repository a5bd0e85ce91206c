Imports System.IO

Namespace Import_Time
Module modDatabase

    ' TimeStamp, the time-attendance database; Nothing while it is not configured.
    Public sConnectionString As String
    ' The export database beside the program, which also holds the terminal list.
    Public sConnectionStringExport As String

    ''' <summary>
    ''' The time-attendance program keeps its database path and password in the registry, in the same
    ''' shape as the ZK keys that frmDBConfig writes.
    ''' </summary>
    Public Sub Getconnectionstring()
        Dim DBPath As String = ReadKey("HKCU\SOFTWARE\DRAVABEX TimeStamp\Connect TimeStamp\Database")
        Dim PWD As String = ReadKey("HKCU\SOFTWARE\DRAVABEX TimeStamp\Connect TimeStamp\PWD")
        If DBPath = "" Then
            sConnectionString = Nothing
        Else
            sConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DBPath & ";Jet OLEDB:Database Password=" & PWD & ";"
        End If
    End Sub

    ''' <summary>
    ''' The folder of the program (under a test runner, of its assemblies rather than the runner's).
    ''' </summary>
    Public Sub GetConnectionExport()
        sConnectionStringExport = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DBExport.mdb") & ";"
    End Sub

    ''' <summary>
    ''' A missing value gives an empty string, as frmDBConfig's ReadKey does.
    ''' </summary>
    Public Function ReadKey(ByVal Value As String) As String
        On Error Resume Next
        Dim WSH As Object
        WSH = CreateObject("wscript.shell")
        ReadKey = WSH.RegRead(Value)
    End Function

    Public Sub CreateKey(ByVal Key As String, ByVal Value As String)
        Dim WSH As Object
        WSH = CreateObject("wscript.shell")
        WSH.RegWrite(Key, Value)
    End Sub
End Module
End Namespace
