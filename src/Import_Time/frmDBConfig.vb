' Lets the user pick an Access database and password, tests a Jet OLE DB connection to it, and
' stores both values under the current user's registry. On load, the saved values are read back
' through the WScript shell into the text boxes. Each connection attempt rebuilds its string from
' those boxes, so edits take effect immediately. Saving, and setting the UseZK flag to "1", happen
' only after a test open succeeds.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports DevExpress.XtraEditors
Imports System.Data.OleDb

Namespace Import_Time
Public Class frmDBConfig

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmDBConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtDatabaseZK.Text = ReadKey("HKCU\SOFTWARE\DRAVABEX TimeStamp\Connect ZK\Database")
        txtpassZK.Text = ReadKey("HKCU\SOFTWARE\DRAVABEX TimeStamp\Connect ZK\PWD")
        GetConnectionstringZK()
    End Sub

    ''' <summary>
    ''' On Error Resume Next means a missing key or a failed shell call yields Nothing instead of an
    ''' exception.
    ''' </summary>
    Private Function ReadKey(ByRef Value As String) As String
        On Error Resume Next
        Dim WSH As Object
        WSH = CreateObject("wscript.shell")
        ReadKey = WSH.RegRead(Value)
    End Function

    ''' <summary>
    ''' CheckDbConnection shows its own error message, so only success is reported here.
    ''' </summary>
    Private Sub btnTestConnZK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestConnZK.Click
        If CheckDbConnection(GetConnectionstringZK()) Then
            XtraMessageBox.Show("Data Source Connected Successfully", "Test Conect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnConnZK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnZK.Click
        If CheckDbConnection(GetConnectionstringZK()) Then
            CreateFormRegZK()
            Call System.Windows.Forms.Application.DoEvents()
            CreateKey("HKCU\SOFTWARE\DRAVABEX TimeStamp\Configuration Connection Tools\UseZK", "1")
            XtraMessageBox.Show("Database Config Connection Complete", "Database Connection :", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

    ''' <summary>
    ''' Opens and immediately closes a connection just to prove the string works; any failure is
    ''' shown and returns False.
    ''' </summary>
    Private Function CheckDbConnection(ByVal connStr As String) As Boolean
        Try
            CheckDbConnection = False
            Dim conn As New OleDbConnection
            conn.ConnectionString = connStr
            conn.Open()
            conn.Close()
            CheckDbConnection = True
        Catch ex As Exception
            CheckDbConnection = False
            XtraMessageBox.Show(ex.Message, "Prompt", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub CreateFormRegZK()
        Dim sParent As String
        sParent = "Connect ZK"
        CreateKey("HKCU\SOFTWARE\DRAVABEX TimeStamp\" & sParent & "\Database", Trim(Me.txtDatabaseZK.Text))
        CreateKey("HKCU\SOFTWARE\DRAVABEX TimeStamp\" & sParent & "\PWD", Me.txtpassZK.Text)

    End Sub

    Private Sub btnbrowsZK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnbrowsZK.Click
        With OpenFileDialog1
            .Filter = "Access Database (*.mdb)|*.mdb|All files (*.*)|*.*"
            .Title = "Open Database Access"
            ' The starting folder comes from a separate registry value, not the saved database
            ' path.
            .InitialDirectory = Me.ReadKey("HKCU\wacta\dbpath")
            .FileName = ""
            ' FileName is cleared first and the dialog result is not checked, so cancelling
            ' empties the database box.
            .ShowDialog()
        End With
        Me.txtDatabaseZK.Text = OpenFileDialog1.FileName
    End Sub

    ''' <summary>
    ''' For example, path " C:\a.mdb " with password "pw" yields
    ''' "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\a.mdb;Persist Security Info=False;Jet
    ''' OLEDB:Database Password=pw". Only the path is trimmed.
    ''' </summary>
    Private Function GetConnectionstringZK() As String
        Dim con As String
        con = ""
        con = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
        con += Trim(Me.txtDatabaseZK.Text)
        con += ";Persist Security Info=False;Jet OLEDB:Database Password="
        con += Me.txtpassZK.Text
        Return con
    End Function

End Class
End Namespace
