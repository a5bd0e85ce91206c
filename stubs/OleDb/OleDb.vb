' Stand-in for System.Data.OleDb, which Mono leaves unimplemented: an Access (Jet/ACE) connection string opens
' the file at Data Source as an SQLite database through Mono.Data.Sqlite; an Excel connection string reads the
' workbook's sheets through ExcelDataReader. Only the members the program calls are here.
Imports System.Collections.Generic
Imports System.Data.Common
Imports System.IO
Imports System.Text.RegularExpressions
Imports ExcelDataReader
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    ''' <summary>Access's MID(text, start, length) for the SQL.</summary>
    <SqliteFunction(Name:="MID", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend Class AccessMidFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(args As Object()) As Object
            If args(0) Is DBNull.Value Then Return DBNull.Value
            Return Mid(Convert.ToString(args(0), Globalization.CultureInfo.InvariantCulture), CInt(args(1)), CInt(args(2)))
        End Function
    End Class

    Public Class OleDbConnection
        Implements IDisposable

        Public Property ConnectionString As String
        Friend Sqlite As SqliteConnection
        Friend ExcelFile As String

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(AccessMidFunction))
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Sqlite IsNot Nothing OrElse ExcelFile IsNot Nothing, ConnectionState.Open, ConnectionState.Closed)
            End Get
        End Property

        ''' <summary>As with Jet, a missing file is an error. SQLite files have no password: it is ignored.</summary>
        Public Sub Open()
            If State = ConnectionState.Open Then Throw New InvalidOperationException("The connection is already open.")
            Dim settings As New DbConnectionStringBuilder
            settings.ConnectionString = If(ConnectionString, "")
            If Not settings.ContainsKey("Data Source") Then Throw New InvalidOperationException("The ConnectionString property has not been initialized.")
            Dim source As String = CStr(settings("Data Source"))
            ' Jet reports a missing file as an OleDbException. This stub throws
            ' FileNotFoundException instead, so a Catch for OleDbException will not take it.
            If Not File.Exists(source) Then Throw New FileNotFoundException("Could not find file '" & source & "'.", source)
            If settings.ContainsKey("Extended Properties") AndAlso CStr(settings("Extended Properties")).StartsWith("Excel", StringComparison.OrdinalIgnoreCase) Then
                ExcelFile = source
            Else
                Sqlite = New SqliteConnection("Data Source=" & source)
                Sqlite.Open()
            End If
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Dispose()
            Sqlite = Nothing
            ExcelFile = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ''' <summary>The sheet as a table, the first row as column names (blank or repeated ones become F1, F2, ...).</summary>
        Friend Function ReadSheet(sheetName As String) As DataTable
            Using stream As FileStream = File.Open(ExcelFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite),
                  workbook As IExcelDataReader = ExcelReaderFactory.CreateReader(stream)
                Do
                    If String.Equals(workbook.Name, sheetName, StringComparison.OrdinalIgnoreCase) Then
                        Dim table As New DataTable(sheetName)
                        If Not workbook.Read() Then Return table
                        ' The first row is always taken as column names, because an HDR=No in
                        ' Extended Properties is ignored here. With HDR=No, Jet reads that row as
                        ' data.
                        For column As Integer = 0 To workbook.FieldCount - 1
                            Dim name As String = Convert.ToString(workbook.GetValue(column))
                            If name = "" OrElse table.Columns.Contains(name) Then name = "F" & (column + 1)
                            table.Columns.Add(name, GetType(Object))
                        Next
                        While workbook.Read()
                            Dim values(workbook.FieldCount - 1) As Object
                            workbook.GetValues(values)
                            table.Rows.Add(values)
                        End While
                        Return table
                    End If
                Loop While workbook.NextResult()
            End Using
            Throw New InvalidOperationException("'" & sheetName & "$' is not a valid name.")
        End Function
    End Class

    ''' <summary>"?" placeholders bind by position; the parameter names are ignored (OleDb's rule).</summary>
    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New List(Of Object)

        Public Sub AddWithValue(parameterName As String, value As Object)
            Values.Add(value)
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Friend Function CreateSqliteCommand() As SqliteCommand
            If Connection Is Nothing OrElse Connection.Sqlite Is Nothing Then Throw New InvalidOperationException("ExecuteReader requires an open and available Connection.")
            Dim command As New SqliteCommand(CommandText, Connection.Sqlite)
            For Each value As Object In Parameters.Values
                command.Parameters.Add(New SqliteParameter With {.Value = value})
            Next
            Return command
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using command As SqliteCommand = CreateSqliteCommand()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>On an Excel connection the command is "SELECT * FROM [Sheet$]".</summary>
        Public Function ExecuteReader() As OleDbDataReader
            If Connection IsNot Nothing AndAlso Connection.ExcelFile IsNot Nothing Then
                ' Only the bracketed sheet name is read. Any column list or WHERE clause in the
                ' command is ignored, and every row of the sheet comes back.
                Dim sheet As Match = Regex.Match(CommandText, "\[(.+)\$\]")
                Return New OleDbDataReader(Connection.ReadSheet(sheet.Groups(1).Value).CreateDataReader())
            End If
            Return New OleDbDataReader(CreateSqliteCommand().ExecuteReader())
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly rows As DbDataReader

        Friend Sub New(rows As DbDataReader)
            Me.rows = rows
        End Sub

        Public Function Read() As Boolean
            Return rows.Read()
        End Function

        Public ReadOnly Property FieldCount As Integer
            Get
                Return rows.FieldCount
            End Get
        End Property

        Default Public ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return rows(ordinal)
            End Get
        End Property
    End Class

    Public Class OleDbDataAdapter
        Public ReadOnly Property SelectCommand As OleDbCommand

        Public Sub New(selectCommandText As String, selectConnectionString As String)
            SelectCommand = New OleDbCommand(selectCommandText, New OleDbConnection(selectConnectionString))
        End Sub

        Public Function Fill(dataSet As DataSet, srcTable As String) As Integer
            Dim connection As OleDbConnection = SelectCommand.Connection
            Dim opened As Boolean = connection.State = ConnectionState.Closed
            If opened Then connection.Open()
            Try
                ' On an Excel connection Sqlite is Nothing, so CreateSqliteCommand throws here.
                ' OleDb would instead fill the table from the sheet.
                Using adapter As New SqliteDataAdapter(SelectCommand.CreateSqliteCommand())
                    Return adapter.Fill(dataSet, srcTable)
                End Using
            Finally
                If opened Then connection.Close()
            End Try
        End Function
    End Class
End Namespace
