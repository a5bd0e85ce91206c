' Creates a table in the export database by opening an OLE DB connection, executing a CREATE TABLE
' statement built from the given name and column list, and closing the connection.
Option Strict Off
Option Explicit On
Imports DevExpress.XtraEditors
Imports System.Data.OleDb
Namespace Import_Time
Module Creatable

    Public Conn As OleDbConnection
    Public Comm As OleDbCommand

    Public Sub CreatabledB(ByVal NameTable As String, ByVal FieldDescription As String)
        ' If either argument is empty, nothing is sent.
        If NameTable = "" Or FieldDescription = "" Then Exit Sub
        ' For example, NameTable "Emp" with FieldDescription "ID int" gives "Create table Emp(ID
        ' int)".
        Dim sTempAccess As String = "Create table " & NameTable & "(" & FieldDescription & ")"
        Dim sTempSql As String = "Create table [dbo].[" & NameTable & "] (" & FieldDescription & ")"
        Try
            Conn = New OleDbConnection(sConnectionStringExport)
            Conn.Open()
            Comm = New OleDbCommand(sTempAccess, Conn)
            Comm.ExecuteNonQuery()
            Conn.Close()
        Catch ex As Exception
            Conn.Close()
            XtraMessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Module
End Namespace
