' Adds or edits one terminal row in the FPTermenal table through OleDb. In add mode, loading the
' form fills the COM port list and proposes the next number as max(FPNumber)+1. The save button
' checks that fields are filled and scans existing rows for a clashing number or device ID. It
' then runs a parameterised insert or update, refreshes frmMain's terminal list and closes.
' Callers must set chkEdit, and SNID when editing, before the form loads.
Imports System.Data.OleDb

Namespace Import_Time
Public Class frmtermenal
    ''' <summary>
    ''' True means an existing terminal is being edited, so txtNo is locked because FPNumber is the
    ''' update's where key.
    ''' </summary>
    Public chkEdit As Boolean
    ''' <summary>
    ''' Device ID the record held before editing; when txtID still equals it, the duplicate-ID check
    ''' skips that row's own match.
    ''' </summary>
    Public SNID As String
    Private Sub XtraForm1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If chkEdit = True Then
            txtNo.Enabled = False
        Else
            txtNo.Enabled = True
            Rdo1.SelectedIndex = 0
            Call addComport()
            ComboCom.SelectedIndex = 0
            ComboCom.Enabled = True
            txtIP.Enabled = False
            txtID.Text = 0
            ' MAX over an empty table still returns one row holding null, so the else branch runs
            ' and Val("") + 1 gives 1. With a max of 7, all three boxes get 8.
            Dim sSQLTerm As String = "Select max(FPNumber) as Num from FPTermenal"
            Dim dstemp As New DataSet
            Dim sTableTerm As String = "FPtermenal"
            Dim adapTerm As New OleDbDataAdapter(sSQLTerm, sConnectionStringExport)
            adapTerm.Fill(dstemp, sTableTerm)
            If dstemp.Tables(sTableTerm).Rows.Count <= 0 Then
                txtNo.Text = 1
                txtID.Text = 1
                txtname.Text = 1
            Else
                For Each row As DataRow In dstemp.Tables(sTableTerm).Rows()
                    txtNo.Text = CLng(Val(row.Item(0) & "")) + 1
                    txtID.Text = CLng(Val(row.Item(0) & "")) + 1
                    txtname.Text = CLng(Val(row.Item(0) & "")) + 1
                Next
            End If
        End If
    End Sub
    Public Sub addComport()
        ComboCom.Properties.Items.Clear()
        ' Item index i-1 holds port i, which is why saving stores SelectedIndex + 1; for example,
        ' Com3 sits at index 2 and is stored as "3".
        For i As Integer = 1 To 256
            ComboCom.Properties.Items.Add("Com" & CStr(i))
        Next
    End Sub
    Private Sub SimpleButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton1.Click
        If txtID.Text = "" Or txtNo.Text = "" Or txtname.Text = "" Then
            DevExpress.XtraEditors.XtraMessageBox.Show("The termenal infomation is not complete !", "System promt", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim sSQLTerm As String = "Select FPNumber,FPID from FPTermenal"
        Dim dstemp As New DataSet
        Dim sTableTerm As String = "FPtermenal"
        Dim adapTerm As New OleDbDataAdapter(sSQLTerm, sConnectionStringExport)
        adapTerm.Fill(dstemp, sTableTerm)
        For Each row As DataRow In dstemp.Tables(sTableTerm).Rows()
            ' The number clash is tested only when adding; the ElseIf ID test is reached only for
            ' rows whose number did not clash.
            If row.Item(0) = txtNo.Text And chkEdit = False Then 'if not edit add new terminal
                txtNo.Focus()
                DevExpress.XtraEditors.XtraMessageBox.Show("Alraedy have the Temenal number (No.)", "System promt", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            ElseIf SNID <> txtID.Text And row.Item(1) = txtID.Text Then
                txtID.Focus()
                DevExpress.XtraEditors.XtraMessageBox.Show("Alraedy have the Device ID (Unit S/N.)", "System promt", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Next

        Dim sSQL As String
        Dim sIPComp As String
        ' LinkMod stores the radio index: 0 stores the COM port number, 1 stores the IP text, and
        ' 2 stores an empty IP_Comp.
        If chkEdit = True Then
            If Rdo1.SelectedIndex = 0 Then
                sSQL = "Update FPTermenal set FPID = ?,NameFP = ?,LinkMod = ?,IP_Comp = ? where FPNumber = ?"
                sIPComp = CStr(ComboCom.SelectedIndex + 1)
            ElseIf Rdo1.SelectedIndex = 1 Then
                sSQL = "Update FPTermenal set FPID = ?,NameFP = ?,LinkMod = ?,IP_Comp = ? where FPNumber = ?"
                sIPComp = txtIP.Text
            ElseIf Rdo1.SelectedIndex = 2 Then
                sSQL = "Update FPTermenal set FPID = ?,NameFP = ?,LinkMod = ?,IP_Comp = ? where FPNumber = ?"
                sIPComp = ""
            End If
        Else
            If Rdo1.SelectedIndex = 0 Then
                sSQL = "Insert into FPTermenal(FPNumber,FPID,NameFP,LinkMod,IP_Comp) values(?,?,?,?,?)"
                sIPComp = CStr(ComboCom.SelectedIndex + 1)
            ElseIf Rdo1.SelectedIndex = 1 Then
                sSQL = "Insert into FPTermenal(FPNumber,FPID,NameFP,LinkMod,IP_Comp) values(?,?,?,?,?)"
                sIPComp = txtIP.Text
            ElseIf Rdo1.SelectedIndex = 2 Then
                sSQL = "Insert into FPTermenal(FPNumber,FPID,NameFP,LinkMod,IP_Comp) values(?,?,?,?,?)"
                sIPComp = ""
            End If
        End If

        Try
            Conn = New OleDbConnection(sConnectionStringExport)
            Conn.Open()

            Comm = New OleDbCommand(sSQL, Conn)
            ' OleDb binds parameters by position and ignores their names, so the order must follow
            ' the ? marks. The update takes FPNumber last for its where clause, while the insert
            ' takes it first.
            If chkEdit = True Then
                Comm.Parameters.AddWithValue("@FPID", txtID.Text)
                Comm.Parameters.AddWithValue("@NameFP", txtname.Text)
                Comm.Parameters.AddWithValue("@LinkMod", Rdo1.SelectedIndex)
                Comm.Parameters.AddWithValue("@IP_Comp", sIPComp)
                Comm.Parameters.AddWithValue("@FPNumber", txtNo.Text)
            Else
                Comm.Parameters.AddWithValue("@FPNumber", txtNo.Text)
                Comm.Parameters.AddWithValue("@FPID", txtID.Text)
                Comm.Parameters.AddWithValue("@NameFP", txtname.Text)
                Comm.Parameters.AddWithValue("@LinkMod", Rdo1.SelectedIndex)
                Comm.Parameters.AddWithValue("@IP_Comp", sIPComp)
            End If
            Comm.ExecuteNonQuery()
            Conn.Close()
        Catch exp As Exception
            Conn.Close()
            DevExpress.XtraEditors.XtraMessageBox.Show(exp.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' Reached only after a successful write, so the main form's list shows the new or changed
        ' row.
        With frmMain
            .Loadtermenal()
        End With
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any choice other than index 0 enables the IP box, including index 2, whose IP text is not
    ''' saved.
    ''' </summary>
    Private Sub Rdo1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rdo1.SelectedIndexChanged
        If Rdo1.SelectedIndex = 0 Then
            ComboCom.Enabled = True
            txtIP.Enabled = False
        Else
            ComboCom.Enabled = False
            txtIP.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Closes without writing anything.
    ''' </summary>
    Private Sub SimpleButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton2.Click
        Me.Close()
    End Sub
End Class
End Namespace
