Imports System.IO
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports DevExpress.XtraEditors
Namespace Import_Time
Public Class frmMain
    ''' <summary>
    ''' Terminal number used by the most recent device call, as returned by GetFPID. ReadRecord,
    ''' ReviewLst and the clear-records handler each overwrite it for every terminal they touch, so
    ''' it only holds the value for the last terminal processed.
    ''' </summary>
    Public IDNumber As Integer

    Private Theadreview As Threading.Thread
    ''' <summary>
    ''' Becomes True once a backup file has been loaded and False after a device read.
    ''' BarButtonItem8 uses it to decide whether to re-read the remembered file or to read the
    ''' checked terminals again.
    ''' </summary>
    Public TypeImport As Boolean
    ''' <summary>
    ''' Reference point for backup-file timestamps, which are stored as seconds counted from this
    ''' date.
    ''' </summary>
    Private Time2000 As Date = #1/1/2000#
    ''' <summary>
    ''' Path of the last chosen backup file. BarButtonItem8 and BarButtonItem10 reuse it instead of
    ''' asking again, and BarButtonItem10 resets it to Nothing when it finishes.
    ''' </summary>
    Dim file_Path As String
    ''' <summary>
    ''' Copies Length bytes from an unmanaged address, passed as a 32-bit Integer, into a managed
    ''' CLOCKINGRECORD. ReadRecord uses it to step through the record buffer returned by the device
    ''' library.
    ''' </summary>
    Private Declare Sub PCopyMemory Lib "kernel32" Alias "RtlMoveMemory" (ByRef Destination As CKT_DLL.CLOCKINGRECORD, ByVal Source As Integer, ByVal Length As Integer)
    ''' <summary>
    ''' Has the same signature as testConnect so that ConnectDevice can hand that method to
    ''' Me.Invoke.
    ''' </summary>
    Public Delegate Sub Cdevie(ByVal obj As String)
    ''' <summary>
    ''' Handles clsConnectDevice's OnconnectDevice event by giving the device's list row image 1.
    ''' Any exception is ignored, including an lstIndex that is no longer in the list.
    ''' </summary>
    Private Sub OnconDevice(ByVal sender As Object)
        Try
            Dim x As clsConnectDevice = CType(sender, clsConnectDevice)
            lstview.Items(x.lstIndex).ImageIndex = 1
            lstview.Refresh()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Handles clsConnectDevice's Onerror event by putting the device's list row back to image 0.
    ''' Exceptions are swallowed in the same way as in OnconDevice.
    ''' </summary>
    Private Sub OnconDeviceErr(ByVal sender As Object)
        Try
            Dim x As clsConnectDevice = CType(sender, clsConnectDevice)
            lstview.Items(x.lstIndex).ImageIndex = 0
            lstview.Refresh()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Startup order matters here. The record size is computed before any read, both connection
    ''' strings are loaded before CheckTabale uses the export one, the terminal table is created if
    ''' the probe fails, and Loadtermenal runs last because it starts Timer1.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Lets controls be changed from threads other than the UI thread without the cross-thread
        ' check throwing.
        Control.CheckForIllegalCrossThreadCalls = False
        Dim clk As New CKT_DLL.CLOCKINGRECORD
        ' Marshalled byte size of one record. ReadRecord advances through device memory by exactly
        ' this amount per record, so it must be set before any read.
        CKT_DLL.CLOCKINGRECORDSIZE = Marshal.SizeOf(clk)
        Getconnectionstring()
        GetConnectionExport()
        RibbonControl.SelectedPage = RibbonPage1
        ' CheckTabale returns False on any failure of its probe query, not only when the table is
        ' missing, and either way the create step runs.
        If CheckTabale() = False Then
            ' LinkMod selects the connection kind: 0 means IP_Comp holds a serial port number, 1
            ' means it holds a network address (see testConnect and BarButtonItem2).
            CreatabledB("FPTermenal", "FPNumber Integer PRIMARY KEY,FPID VARCHAR(10),NameFP VARCHAR(100),LinkMod Integer,IP_Comp VARCHAR(20)")

        End If
        Loadtermenal()
    End Sub
    ''' <summary>
    ''' Opens and immediately closes the main database to test it. Returns True only if Open
    ''' succeeds. It also replaces the shared Conn.
    ''' </summary>
    Function ConntectionDB() As Boolean
        Try
            Conn = New OleDbConnection(sConnectionString)
            Conn.Open()
            Conn.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Each FPTermenal row becomes a list item whose text and key are both "FPNumber(NameFP)", so
    ''' number 3 named Gate gives "3(Gate)". Other methods parse the number back from the text
    ''' before "(", and BarButtonItem3 removes items by this key. Every item starts with image 0.
    ''' </summary>
    Sub Loadtermenal()
        Dim strSQL As String = "Select FPNumber,NameFP from FPTermenal"
        Dim db As DataSet = New DataSet
        Dim dtTableName As String = "FPtermenal"
        Dim daTmp As OleDbDataAdapter = New OleDbDataAdapter(strSQL, sConnectionStringExport)
        daTmp.Fill(db, dtTableName)
        lstview.Items.Clear()
        Dim dt As DataRow
        For Each dt In db.Tables(dtTableName).Rows
            lstview.Items.Add(dt(0) & "(" & dt(1) & ")", dt(0) & "(" & dt(1) & ")", 0)
        Next
        ' Starting Timer1 makes its tick run ReviewLst once against the freshly loaded list.
        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' Runs a SELECT through ExecuteNonQuery only to see whether it throws. The export connection
    ''' is left assigned to the shared Conn.
    ''' </summary>
    Function CheckTabale() As Boolean
        Try
            Dim strSQL As String = "Select FPID from FPTermenal"
            Conn = New OleDbConnection(sConnectionStringExport)
            Conn.Open()
            Comm = New OleDbCommand(strSQL, Conn)
            ' An exception from this statement, for example because the table is missing, sends
            ' control to the Catch, which returns False.
            Comm.ExecuteNonQuery()
            Conn.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Opens the terminal dialog in add mode. chkEdit is False and SNID is 0, unlike the edit path
    ''' in BarButtonItem2.
    ''' </summary>
    Private Sub BarButtonItem1_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        frmtermenal.chkEdit = False
        frmtermenal.SNID = 0
        frmtermenal.ShowDialog()
    End Sub

    ''' <summary>
    ''' Thread entry point that takes an Object. It casts the argument to a String and runs
    ''' testConnect on the form's thread through Invoke, which blocks until testConnect returns.
    ''' </summary>
    Sub ConnectDevice(ByVal obj1 As Object)
        Dim iDATA As String
        iDATA = CType(obj1, String)

        Me.Invoke(New Cdevie(AddressOf testConnect), iDATA)

    End Sub
    ''' <summary>
    ''' Expects comma-separated fields: link mode, device id, port or address, and a fourth field
    ''' that CInt must turn into an lstview index. A successful network-info query sets that row to
    ''' image 1; anything else sets it to 0.
    ''' </summary>
    Public Function testConnect(ByVal iData As String)
        Dim stInfo As New CKT_DLL.NETINFO
        Dim bSuccess As Boolean = False
        Dim NetInfoText As String

        Dim iItem As String() = iData.Split(",")
        If iItem.Length = 0 Then
            Exit Function
        End If

        ' The field is a string compared with a number, so it is converted before the comparison.
        ' Mode 0 registers the device by serial port and mode 1 by network. Any other value
        ' registers nothing but the query below still runs.
        If iItem(0) = 0 Then
            CKT_DLL.CKT_RegisterSno(iItem(1), iItem(2))
        End If

        If iItem(0) = 1 Then
            CKT_DLL.CKT_RegisterNet(iItem(1), iItem(2))

        End If

        ' Only the success of this call decides the icon; the text built from stInfo plays no part
        ' in it.
        If CKT_DLL.CKT_GetDeviceNetInfo(iItem(1), stInfo) Then

            NetInfoText = "IP: " & stInfo.IP(0) & "." & stInfo.IP(1) & "." & stInfo.IP(2) & "." & stInfo.IP(3) & vbLf
            NetInfoText = NetInfoText & "Mask: " & stInfo.Mask(0) & "." & stInfo.Mask(1) & "." & stInfo.Mask(2) & "." & stInfo.Mask(3) & vbLf
            NetInfoText = NetInfoText & "Gate: " & stInfo.Gateway(0) & "." & stInfo.Gateway(1) & "." & stInfo.Gateway(2) & "." & stInfo.Gateway(3) & vbLf
            NetInfoText = NetInfoText & "Server: " & stInfo.ServerIP(0) & "." & stInfo.ServerIP(1) & "." & stInfo.ServerIP(2) & "." & stInfo.ServerIP(3) & vbLf
            NetInfoText = NetInfoText & "MAC: " & stInfo.MAC(0) & "." & stInfo.MAC(1) & "." & stInfo.MAC(2) & "." & stInfo.MAC(3) & "." & stInfo.MAC(4) & "." & stInfo.MAC(5) & vbLf
            bSuccess = True
        Else
            bSuccess = False
        End If
        If bSuccess Then
            lstview.Items(CInt(iItem(3))).ImageIndex = 1
        Else
            lstview.Items(CInt(iItem(3))).ImageIndex = 0
        End If
        ' The return value carries no result; callers use this only for its effect on the list
        ' icons.
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads the checked terminals for display only. iTypeImport 0 skips all database writes, and
    ''' importType 0 opens no connection.
    ''' </summary>
    Private Sub BarButtonItem4_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem4.ItemClick
        TypeImport = False
        ReadRecord(0, 0)
    End Sub
    ''' <summary>
    ''' For every checked terminal, pulls new clock records from the device and appends them to
    ''' lstEP300. When iTypeImport is 1, each record is also written to tbltransaction on the main
    ''' database (importType 1) or the export database (importType 2). The completion box is shown
    ''' only for importType 0 or 1; with 2 the caller, BarButtonItem8, continues straight away.
    ''' </summary>
    Public Function ReadRecord(ByVal iTypeImport As Integer, ByVal importType As Integer)
        Try
            Dim lpMem As Integer
            Dim pRet As Integer
            Dim rec As CKT_DLL.CLOCKINGRECORD
            Dim retSNo As Integer

            ' Sized to 20 bytes for the text timestamp field that PCopyMemory fills.
            rec.Time = New Byte(19) {}
            Dim sno As Integer = 0
            Dim recount As Integer

            Dim total As Integer
            Dim retCode As Integer
            Dim timestr As String
            Dim txtID, txtTime, txtStat As String
            Dim txtDate As String
            Dim SQLstr As String
            Dim NewItem As ListViewItem
            recount = 2
            ProgressBar1.Value = 0
            ' The maximum starts at 0 and grows by pRet on each progress round, so the bar tracks
            ' batches as they arrive.
            ProgressBar1.Maximum = 0
            lstEP300.Items.Clear()

            Me.Cursor = Cursors.AppStarting
            If importType = 1 Then
                Conn = New OleDbConnection(sConnectionString)
                Conn.Open()
            ElseIf importType = 2 Then
                Conn = New OleDbConnection(sConnectionStringExport)
                Conn.Open()
            End If
            For index As Integer = 0 To lstview.Items.Count - 1
                If lstview.Items(index).Checked = False Then
                    GoTo nextloop
                End If
                ' Takes the text before the first "(". For "12(Front)", InStr gives 3 and Mid
                ' returns "12". Text without "(" makes the length -1, Mid throws, and the outer
                ' Catch aborts the whole read.
                Dim Fpnumber As Integer = Mid(lstview.Items(index).Text, 1, InStr(lstview.Items(index).Text, "(") - 1)
                ' The link mode and address that GetFPID returns through ByRef are discarded here.
                IDNumber = GetFPID(Fpnumber, 0, 0)
                ' retSNo identifies this fetch for the progress calls. If the call fails, the
                ' terminal is skipped with no message.
                If CKT_DLL.CKT_GetClockingNewRecordEx(IDNumber, retSNo) Then
                    Do While True
                        lstEP300.Refresh()
                        ' Polls the device for a batch. A return of 0 ends the loop without
                        ' reading. Otherwise total records are read from lpMem, and the loop ends
                        ' after a return of 1; any other nonzero code polls again.
                        retCode = CKT_DLL.CKT_GetClockingRecordProgress(retSNo, pRet, total, lpMem)

                        If pRet > 0 Then
                            ProgressBar1.Maximum += pRet
                        End If

                        If retCode = 0 Then
                            Exit Do
                        ElseIf retCode <> 0 Then

                            ' lpMem is advanced record by record, so the batch start is kept here
                            ' because that address is the one to free.
                            Dim tmpPtr As Integer
                            tmpPtr = lpMem

                            For i As Integer = 1 To total
                                ' With a record size of S bytes and a batch at address A, the
                                ' records are copied from A, A+S, A+2S and so on, total times.
                                PCopyMemory(rec, lpMem, CKT_DLL.CLOCKINGRECORDSIZE)
                                lpMem = lpMem + CKT_DLL.CLOCKINGRECORDSIZE
                                NewItem = New ListViewItem(lstEP300.Items.Count)
                                NewItem.Checked = True
                                txtID = CStr(rec.PersonID)
                                ' Decodes the byte timestamp with the system default encoding and
                                ' swaps dashes for slashes. "2024-05-01 08:30:00" becomes
                                ' "2024/05/01 08:30:00", so characters 1–10 are the date and 12–19
                                ' the time.
                                timestr = System.Text.Encoding.Default.GetString(rec.Time)
                                txtTime = timestr.Replace("-", "/")
                                If iTypeImport = 1 Then
                                    Dim St1 As String
                                    Dim St2 As String
                                    St1 = Mid(txtTime, 1, 10)
                                    St2 = Mid(txtTime, 12, 8)
                                    ' A year of 2500 or less gets 543 added. "2024/05/01" becomes
                                    ' 2567 & "/" & "05/01", giving "2567/05/01", while a year
                                    ' above 2500 is kept as it is.
                                    If CInt(Mid(St1, 1, 4)) > 2500 Then
                                        St1 = Mid(txtTime, 1, 10)
                                    Else
                                        St1 = CInt(Mid(St1, 1, 4)) + 543 & "/" & Mid(St1, 6, 5)
                                    End If
                                    ' Applies only when the year is still below 2500 after the
                                    ' step above, which needs a source year below 1957. The 543 is
                                    ' then added a second time.
                                    If CInt(Mid(St1, 1, 4)) < 2500 Then
                                        St1 = St1.Replace(Mid(St1, 1, 4), CInt(Mid(St1, 1, 4)) + 543)
                                    End If
                                    txtDate = String.Format("{0} {1}", St1, St2)
                                    ' Device status 0 maps to IN, 1 to OUT, and anything else to
                                    ' an empty string.
                                    If rec.Stat = 0 Then
                                        txtStat = "IN"
                                    ElseIf rec.Stat = 1 Then
                                        txtStat = "OUT"
                                    Else
                                        txtStat = ""
                                    End If
                                    Dim idterminal As Integer
                                    ' TerminalID comes from the record's own ID field, not from
                                    ' the FPNumber of the selected terminal.
                                    idterminal = rec.ID

                                    ' Deleting the same terminal, person, time and status before
                                    ' inserting means that importing the same records again leaves
                                    ' one copy rather than two. OLE DB binds the "?" markers by
                                    ' the order of AddWithValue; the names are ignored.
                                    SQLstr = "Delete from tbltransaction where TerminalID = ? and HumanID = ? and StampDateTime = ? and StampStat = ? "
                                    Comm = New OleDbCommand(SQLstr, Conn)
                                    Comm.Parameters.AddWithValue("@TerminalID", CStr(idterminal))
                                    Comm.Parameters.AddWithValue("@HumanID", txtID)
                                    Comm.Parameters.AddWithValue("@StampDateTime", txtDate)
                                    Comm.Parameters.AddWithValue("@StampStat", txtStat)
                                    Comm.ExecuteNonQuery()

                                    ' Every imported row gets the fixed values Process '0' and
                                    ' Upload '1'.
                                    SQLstr = "Insert into tbltransaction(TerminalID,HumanID,StampDateTime,StampStat,Process,Upload) values(?,?,?,?,'0','1')"
                                    Comm = New OleDbCommand(SQLstr, Conn)
                                    Comm.Parameters.AddWithValue("@TerminalID", CStr(idterminal))
                                    Comm.Parameters.AddWithValue("@HumanID", txtID)
                                    Comm.Parameters.AddWithValue("@StampDateTime", txtDate)
                                    Comm.Parameters.AddWithValue("@StampStat", txtStat)
                                    Comm.ExecuteNonQuery()

                                End If
                                ' The list shows the device time as read, not the converted date.
                                ' The status is computed again here because txtStat is only set
                                ' inside the import branch.
                                NewItem.SubItems.Add(txtID)
                                NewItem.SubItems.Add(txtTime)
                                If rec.Stat = 0 Then
                                    txtStat = "IN"
                                ElseIf rec.Stat = 1 Then
                                    txtStat = "OUT"
                                Else
                                    txtStat = ""
                                End If
                                NewItem.SubItems.Add(txtStat)
                                NewItem.SubItems.Add(rec.ID)
                                ' Inserting at Count appends the item, and its first column is the
                                ' running row number given in the constructor.
                                lstEP300.Items.Insert(lstEP300.Items.Count, NewItem)

                                ProgressBar1.Value += 1

                            Next i

                            ' A nonzero address counts as True, so the buffer is freed only when
                            ' the device returned one.
                            If tmpPtr Then
                                CKT_DLL.CKT_FreeMemory(tmpPtr)
                            End If

                        End If
                        If retCode = 1 Then
                            Exit Do
                        End If
                    Loop
                End If
nextloop:
            Next
            ProgressBar1.Value = 0
            Me.Cursor = Cursors.Default
            If importType = 1 Or importType = 0 Then
                XtraMessageBox.Show("Complete !!!", "Promt", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Return Nothing
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, "Promt", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Conn is closed on every exit, whether the read succeeded or failed.
            Conn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Looks up a terminal by FPNumber and returns FPID, with LinkMod and IP_Comp through ByRef. If
    ''' several rows match, the last one wins. If none match, it returns 0 and leaves the ByRef
    ''' arguments unchanged.
    ''' </summary>
    Public Function GetFPID(ByVal FPnumber As Integer, ByRef LinkMod As Integer, ByRef IPComp As String) As Integer
        Dim FpiD As Integer
        Dim strSQL As String
        strSQL = "Select FPID,LinkMod,IP_Comp from FPTermenal where FPNumber = " & FPnumber & ""
        Dim db As DataSet = New DataSet
        Dim dtTableName As String = "FPtermenal"
        Dim daTmp As OleDbDataAdapter = New OleDbDataAdapter(strSQL, sConnectionStringExport)
        daTmp.Fill(db, dtTableName)
        Dim dt As DataRow
        For Each dt In db.Tables(dtTableName).Rows
            Application.DoEvents()
            FpiD = CInt(dt(0))
            LinkMod = CInt(dt(1))
            IPComp = dt(2)

        Next
        Return FpiD
    End Function
    ''' <summary>
    ''' The timer switches itself off, so each enabling (from Loadtermenal or mnu1) triggers a
    ''' single ReviewLst pass.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        ReviewLst()
        GC.Collect()
    End Sub
    ''' <summary>
    ''' For each list item, builds a connection string of fields, hands it to a new clsConnectDevice
    ''' and wires that object's success and error events to the icon handlers. An exception for one
    ''' item, such as unparsable text, only writes the index to the console, and the loop moves on.
    ''' </summary>
    Private Sub ReviewLst()
        Dim dvi() As clsConnectDevice
        Dim index As Integer
        Dim LinkMod As Integer = 0
        ' Assigning the number 0 stores "0". Both values are reset after each item because GetFPID
        ' leaves them unchanged when no row matches, which would otherwise carry the previous
        ' terminal's settings over.
        Dim IPComp As String = 0
        index = 0
        Dim data As String = ""
        ' The list background stays at the default colour while the scan runs and turns white when
        ' it ends.
        lstview.BackColor = Control.DefaultBackColor
        Me.Cursor = Cursors.WaitCursor
        For index = 0 To lstview.Items.Count - 1
            Application.DoEvents()
            ' The array grows by one element per item, so every device object stays referenced
            ' until the method returns.
            ReDim Preserve dvi(index)
            dvi(index) = New clsConnectDevice
            AddHandler dvi(index).OnconnectDevice, New clsConnectDevice.OnconnectDeviceEventHandler(AddressOf OnconDevice)
            AddHandler dvi(index).Onerror, New clsConnectDevice.OnerrorEventHandler(AddressOf OnconDeviceErr)
            Try
                Dim Fpnumber As Integer = Mid(lstview.Items(index).Text, 1, InStr(lstview.Items(index).Text, "(") - 1)
                IDNumber = GetFPID(Fpnumber, LinkMod, IPComp)
                ' With LinkMod 0, FPID 5, IP_Comp "2" and text "3(Gate)", data becomes
                ' "0,5,2,3(Gate)".
                data = LinkMod & "," & IDNumber & "," & IPComp & "," & lstview.Items(index).Text
                dvi(index).iData = data
                dvi(index).thConnectDevice()
                lstview.Refresh()
                LinkMod = 0
                IPComp = 0
                Console.WriteLine(index)
            Catch ex As Exception
                Console.WriteLine(index)
            End Try
        Next
        lstview.BackColor = Color.White
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' A right click opens the context menu at the cursor; its mnu1 entry restarts Timer1 so the
    ''' terminals are checked again.
    ''' </summary>
    Private Sub lstview_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstview.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ContextMenuStrip1.Show(lstview, e.Location)
        End If
    End Sub
    Private Sub mnu1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu1.Click
        Timer1.Enabled = True
    End Sub


    ''' <summary>
    ''' Editing requires exactly one checked terminal. Its FPTermenal row is loaded into
    ''' frmtermenal, which is then shown with chkEdit True and SNID set to the FPID.
    ''' </summary>
    Private Sub BarButtonItem2_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem2.ItemClick
        Dim i As Integer
        Dim ck As Integer = 0
        For i = 0 To lstview.Items.Count - 1
            If lstview.Items(i).Checked Then
                ck += 1
            End If
        Next
        If ck > 1 Or ck = 0 Then
            XtraMessageBox.Show("Please select one termenal", "System prompt", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim MyIndex As Integer
        For index As Integer = 0 To lstview.Items.Count - 1
            If lstview.Items(index).Checked Then
                ' Same "number before (" parse as in ReadRecord, taken from the first checked
                ' item.
                MyIndex = Mid(lstview.Items(index).Text, 1, InStr(lstview.Items(index).Text, "(") - 1)
                Exit For
            End If
        Next
        Dim strSQL As String
        strSQL = "Select FPNumber,FPID,NameFP,LinkMod,IP_Comp from FPTermenal where FPNumber = " & MyIndex & ""
        Dim db As DataSet = New DataSet
        Dim dtTableName As String = "FPtermenal"
        Dim daTmp As OleDbDataAdapter = New OleDbDataAdapter(strSQL, sConnectionStringExport)
        daTmp.Fill(db, dtTableName)
        Dim dt As DataRow
        For Each dt In db.Tables(dtTableName).Rows
            Application.DoEvents()
            frmtermenal.addComport()
            frmtermenal.txtNo.Text = CStr(dt(0))
            frmtermenal.txtID.Text = dt(1)
            frmtermenal.txtname.Text = dt(2)
            frmtermenal.SNID = dt(1)

            ' For a serial link, IP_Comp holds a 1-based port number and the combo is 0-based, so
            ' port 1 selects index 0. For a network link, the value goes into txtIP as text.
            If CInt(dt(3)) = 0 Then
                frmtermenal.Rdo1.SelectedIndex = CInt(dt(3))
                frmtermenal.ComboCom.SelectedIndex = CInt(dt(4)) - 1

            Else
                frmtermenal.Rdo1.SelectedIndex = CInt(dt(3))
                frmtermenal.txtIP.Text = CStr(dt(4))

            End If
            frmtermenal.chkEdit = True
        Next
        frmtermenal.ShowDialog()


    End Sub

    ''' <summary>
    ''' Collects the checked item texts, asks for confirmation, then removes each item from the list
    ''' and its FPTermenal row by number. If the export database fails to open, the error is shown
    ''' and nothing is removed.
    ''' </summary>
    Private Sub BarButtonItem3_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem3.ItemClick
        Dim i As Integer
        Dim strItem As String = ""
        Dim ck As Integer = 0
        ' Starts with one element; ReDim Preserve grows it to match the number of checked items.
        Dim strArray(0) As String

        For i = 0 To lstview.Items.Count - 1
            If lstview.Items(i).Checked Then
                ReDim Preserve strArray(ck)
                strArray(ck) = lstview.Items(i).Text
                strItem += lstview.Items(i).Text & vbCrLf
                ck = ck + 1
            End If
        Next
        Dim strSQL As String
        Dim iNumFP As Integer
        If strItem = "" Then
            XtraMessageBox.Show("No terminal selected !", "System propt", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Dim msg As String
            msg = "Do you want to delete selected terminal " & vbCrLf & strItem & " Are you sure continue?"
            If XtraMessageBox.Show(msg, "Confirm..", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                Try
                    Conn = New OleDbConnection(sConnectionStringExport)
                    Conn.Open()
                Catch ex As Exception
                    XtraMessageBox.Show(ex.Message, "System prompt", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
                For index As Integer = 0 To strArray.Length - 1
                    ' Items(string) finds an item by key, which works because Loadtermenal uses
                    ' the display text as the key.
                    lstview.Items(strArray(index)).Remove()
                    iNumFP = Mid(strArray(index), 1, InStr(strArray(index), "(") - 1)
                    strSQL = "Delete from FPTermenal where FPNumber = " & iNumFP & ""
                    Comm = New OleDbCommand(strSQL, Conn)
                    Comm.ExecuteNonQuery()
                Next
                Conn.Close()
                lstview.Refresh()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Reads the checked terminals and writes their records into the main database (iTypeImport 1,
    ''' importType 1). It stops early when sConnectionString is Nothing.
    ''' </summary>
    Private Sub BarButtonItem5_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem5.ItemClick
        If sConnectionString Is Nothing Then
            XtraMessageBox.Show("Can not connect database TimeStamp !!!", "System prort", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        TypeImport = False
        ReadRecord(1, 1)
    End Sub

    ''' <summary>
    ''' After one confirmation, asks the device of each checked terminal to clear its records and
    ''' shows one result box per terminal.
    ''' </summary>
    Private Sub BarButtonItem6_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem6.ItemClick
        If XtraMessageBox.Show("Do you want to clear record ?", "Clear", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then
            Exit Sub
        End If
        For index As Integer = 0 To lstview.Items.Count - 1
            If lstview.Items(index).Checked Then
                Dim MyIndex As Integer
                MyIndex = Mid(lstview.Items(index).Text, 1, InStr(lstview.Items(index).Text, "(") - 1)
                IDNumber = GetFPID(MyIndex, 0, 0)
                If CKT_DLL.CKT_ClearClockingRecord(IDNumber, 0, 0) Then
                    XtraMessageBox.Show("Clear record terminal " & lstview.Items(index).Text & "OK !!!", "Clear", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    XtraMessageBox.Show("Can not Clear record terminal " & lstview.Items(index).Text & " !!!", "Clear", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Sends data to the export database. If the last load came from a file, it reuses file_Path or
    ''' asks for one; otherwise it reads the checked terminals again. Either way, the external
    ''' program is started afterwards.
    ''' </summary>
    Private Sub BarButtonItem8_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem8.ItemClick
        If sConnectionStringExport Is Nothing Then
            XtraMessageBox.Show("Can not connect database !!!", "System promt", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            If TypeImport = True Then
                If file_Path Is Nothing Then
                    dlg.Filter = "All Export Type(*.kq)|"
                    If dlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                        If dlg.FileName = "" Then
                            Exit Sub
                        Else
                            file_Path = dlg.FileName
                        End If
                    Else
                        Exit Sub
                    End If
                End If
                ReadData_Fromfile(file_Path, 1, 2)
            Else
                ReadRecord(1, 2)
            End If
            ' Also reached after ReadRecord has caught and reported an error, because ReadRecord
            ' does not rethrow.
            Shell("ExportDRAVABEX.exe", AppWinStyle.NormalFocus)
        End If

    End Sub
    ''' <summary>
    ''' File layout: a 3-byte big-endian record count, then 14-byte records. Byte 0 is the terminal
    ''' id, bytes 1–4 the person id, bytes 5–8 seconds since 2000-01-01, byte 9 the backup code and
    ''' byte 10 the status. Bytes 11–13 are not read.
    ''' </summary>
    Private Sub ReadData_Fromfile(ByVal sFilePath As String, ByVal itypeImport As Integer, ByVal importType As Integer)
        Dim CkRec As CKT_DLL.CLOCKINGRECORD
        ' The file is opened before the Try, so an open failure propagates to the caller rather
        ' than showing "File Error!".
        Dim reader As New BinaryReader(File.Open(sFilePath, FileMode.Open))

        Try
            Dim ReadSize As UInteger   ' Size of this chunk 
            Dim temp As UInteger       ' Temporay variable


            Dim Time As Date
            Dim TxtStat As String
            Dim Count As Integer
            Dim Total As Integer
            Dim Data As Byte()
            Dim NewItem As ListViewItem
            Dim TxtDate As String
            ' Allocate data
            Data = New Byte(15) {}

            ' Read the record count (3 bytes).
            ReadSize = reader.Read(Data, 0, 3)
            lstEP300.Items.Clear()

            ' A header shorter than 3 bytes stops the read; the Finally block still closes the
            ' reader and Conn.
            If ReadSize <> 3UI Then
                MsgBox("File Error!")
                Exit Sub
            End If
            If importType = 1 Then
                Conn = New OleDbConnection(sConnectionString)
                Conn.Open()
            ElseIf importType = 2 Then
                Conn = New OleDbConnection(sConnectionStringExport)
                Conn.Open()
            End If
            ' Get the total
            Total = CInt((CUInt(Data(0)) << 16) + (CUInt(Data(1)) << 8) + Data(2))

            For Count = 1 To Total
                Application.DoEvents()
                ' Read the record (14 bytes)
                ReadSize = reader.Read(Data, 0, 14)
                ' A short record is turned into EndOfStreamException and reported as "File
                ' Error!". Rows already inserted for earlier records stay in the database.
                If ReadSize <> 14UI Then Throw New EndOfStreamException()

                ' Terminal ID
                CkRec.ID = Data(0)

                ' PersonID
                CkRec.PersonID = CInt((CUInt(Data(1)) << 24) + (CUInt(Data(2)) << 16) + (CUInt(Data(3)) << 8) + Data(4))

                ' Time 
                temp = (CUInt(Data(5)) << 24) + (CUInt(Data(6)) << 16) + (CUInt(Data(7)) << 8) + Data(8)

                ' temp 86400 gives 2000-01-02 00:00:00.
                Time = Time2000.AddSeconds(temp)
                CkRec.BackupCode = Data(9)
                CkRec.Stat = Data(10)

                If itypeImport = 1 Then
                    Dim St1 As String
                    Dim St2 As String
                    St1 = Format(Time, "yyyy/MM/dd")
                    St2 = Format(Time, "HH:mm:ss")
                    ' Same year rule as ReadRecord: 2024 becomes 2567, and a year above 2500 is
                    ' kept.
                    If Time.Year > 2500 Then
                        St1 = String.Format("{0}/{1}/{2}", Time.Year, Format(Time, "MM"), Format(Time, "dd"))
                    Else
                        St1 = String.Format("{0}/{1}/{2}", Time.Year + 543, Format(Time, "MM"), Format(Time, "dd"))
                    End If

                    If CInt(Mid(St1, 1, 4)) < 2500 Then
                        St1 = St1.Replace(Mid(St1, 1, 4), CInt(Mid(St1, 1, 4)) + 543)
                    End If
                    TxtDate = String.Format("{0} {1}", St1, St2)

                    If CkRec.Stat = 0 Then
                        TxtStat = "IN"
                    ElseIf CkRec.Stat = 1 Then
                        TxtStat = "OUT"
                    Else
                        TxtStat = ""
                    End If

                    ' Delete-then-insert on the same four values, bound by position, as in
                    ' ReadRecord. TerminalID and HumanID are stored as strings.
                    Dim SqlDelete As String = "Delete from tbltransaction where TerminalID = ? and HumanID = ? and StampDateTime = ? and StampStat = ? "
                    Comm = New OleDbCommand(SqlDelete, Conn)
                    Comm.Parameters.AddWithValue("@TerminalID", CStr(CkRec.ID))
                    Comm.Parameters.AddWithValue("@HumanID", CStr(CkRec.PersonID))
                    Comm.Parameters.AddWithValue("@StampDateTime", TxtDate)
                    Comm.Parameters.AddWithValue("@StampStat", TxtStat)
                    Comm.ExecuteNonQuery()
                    Dim SqlInsert As String = "Insert into tbltransaction(TerminalID,HumanID,StampDateTime,StampStat,Process,Upload) values(?,?,?,?,'0','1')"
                    Comm = New OleDbCommand(SqlInsert, Conn)
                    Comm.Parameters.AddWithValue("@TerminalID", CStr(CkRec.ID))
                    Comm.Parameters.AddWithValue("@HumanID", CStr(CkRec.PersonID))
                    Comm.Parameters.AddWithValue("@StampDateTime", TxtDate)
                    Comm.Parameters.AddWithValue("@StampStat", TxtStat)
                    Comm.ExecuteNonQuery()
                End If

                NewItem = New ListViewItem(lstEP300.Items.Count)
                NewItem.Checked = True
                NewItem.SubItems.Add(CkRec.PersonID)
                ' The list always shows the unconverted year, whatever iTypeImport is.
                NewItem.SubItems.Add(Format(Time, "yyyy/MM/dd HH:mm:ss"))

                If CkRec.Stat = 0 Then
                    TxtStat = "IN"
                ElseIf CkRec.Stat = 1 Then
                    TxtStat = "OUT"
                Else
                    TxtStat = ""
                End If

                NewItem.SubItems.Add(TxtStat)

                NewItem.SubItems.Add(CkRec.ID)
                lstEP300.Items.Insert(lstEP300.Items.Count, NewItem)

            Next

            XtraMessageBox.Show("Complete !!!", "Promt", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch e As EndOfStreamException
            MsgBox("File Error!")
        Finally
            reader.Close()
            Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Opens a backup file for viewing only; arguments 0, 0 mean no database writes and no
    ''' connection. It records the path and sets TypeImport so that BarButtonItem8 can export the
    ''' same file later.
    ''' </summary>
    Private Sub BarButtonItem9_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem9.ItemClick
        dlg.Filter = "Backup File Type(*.kq)|*.kq"
        If dlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            If dlg.FileName = "" Then
                Exit Sub
            Else
                file_Path = dlg.FileName
            End If
            TypeImport = True
            ReadData_Fromfile(file_Path, 0, 0)
        End If
    End Sub

    ''' <summary>
    ''' Imports a backup or Excel file into the main database. A remembered file_Path is used
    ''' without asking, and file_Path is cleared at the end so the next export asks again.
    ''' Cancelling the dialog does nothing.
    ''' </summary>
    Private Sub BarButtonItem10_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem10.ItemClick
        If sConnectionString Is Nothing Then
            XtraMessageBox.Show("Can not connect database TimeStamp !!!", "System promt", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If file_Path Is Nothing Then
            dlg.Filter = "Backup File Type(*.kq)|*.kq"
            If dlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                If dlg.FileName = "" Then
                    Exit Sub
                Else
                    file_Path = dlg.FileName
                    CheckFileType()
                End If
            End If
        Else
            CheckFileType()
        End If
        file_Path = Nothing

    End Sub
    ''' <summary>
    ''' The extension is taken from dlg.FileName, the last dialog selection, while the .kq branch
    ''' reads file_Path. A .xls or .xlsx file goes to ReadFileExcel, .kq is imported into the main
    ''' database, and anything else is rejected.
    ''' </summary>
    Sub CheckFileType()
        Dim fInfo As New FileInfo(dlg.FileName.ToString)
        Dim strFileType As String = fInfo.Extension.ToString.ToLower
        If strFileType = ".xls" Or strFileType = ".xlsx" Then
            ReadFileExcel(fInfo.FullName.ToString)
        ElseIf strFileType <> ".kq" Then
            MsgBox("Invalid file extension!")
            Exit Sub
        Else
            TypeImport = True
            ReadData_Fromfile(file_Path, 1, 1)
        End If
    End Sub
    ''' <summary>
    ''' Opens the workbook with the Jet provider for .xls or the ACE provider for .xlsx and reads
    ''' Sheet1. Each row must have exactly four columns: terminal, person, stamp date and status.
    ''' All delete/insert pairs are collected into one batch that runs once after the loop, so an
    ''' early exit writes nothing.
    ''' </summary>
    Sub ReadFileExcel(ByVal FileExcel As String)
        Dim strConnExcel As String
        Dim ExtFile As String
        Dim fInfo As New FileInfo(FileExcel)
        ExtFile = fInfo.Extension
        fInfo = Nothing
        Dim iCmd As OleDbCommand
        Dim iReader As OleDbDataReader
        Dim iConn As OleDbConnection
        Dim iFieldName As OleDbCommand
        Select Case ExtFile.ToLower
            Case ".xls"
                strConnExcel = String.Format("Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};Extended Properties=Excel 8.0;", FileExcel)

            Case ".xlsx"
                strConnExcel = String.Format("Provider=Microsoft.ACE.OLEDB.12.0;Data Source={0};Extended Properties=Excel 12.0 Xml;", FileExcel)

            Case Else
                strConnExcel = Nothing

        End Select
        Try
            iConn = New OleDbConnection(strConnExcel)
            iConn.Open()
            iFieldName = New OleDbCommand("SELECT * FROM [Sheet1$]", iConn)
            iReader = iFieldName.ExecuteReader
            Conn = New OleDbConnection(sConnectionString)
            If Conn.State = ConnectionState.Closed Then
                Conn.Open()
            End If
            Dim strSQL As String = ""
            Do While iReader.Read
                ' FieldCount is the same for every row, so a sheet with the wrong number of
                ' columns stops at the first row.
                If iReader.FieldCount <> 4 Then
                    XtraMessageBox.Show("Invalid Field Columns", "System promt", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                Dim FPnumber As String
                Dim HumanID As String
                Dim StampDate As String
                Dim StampStat As String
                FPnumber = iReader.Item(0).ToString
                HumanID = iReader.Item(1).ToString
                StampDate = iReader.Item(2).ToString
                StampStat = iReader.Item(3).ToString

                strSQL &= String.Format(" Delete from tbltransaction where TerminalID = '{0}' and HumanID = '{1}' and StampDateTime = '{2}' and StampStat = '{3}'; ", FPnumber, HumanID, StampDate, StampStat)
                strSQL &= String.Format(" Insert into tbltransaction(TerminalID,HumanID,StampDateTime,StampStat,Process,Upload) values ('{0}','{1}','{2}','{3}','0','1');", FPnumber, HumanID, StampDate, StampStat)

            Loop

            iCmd = New OleDbCommand(strSQL, Conn)
            iCmd.ExecuteNonQuery()

            XtraMessageBox.Show("Complete !!!", "Promt", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ' Every failure, from opening the workbook to running the batch, is reported with the
            ' same message.
            XtraMessageBox.Show("Can not insert into database TimeStamp !!!", "System promt", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            iConn.Close()
            Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' On RibbonPage2 only the second panel with lstZK is shown; every other page shows both panels
    ''' with lstEP300.
    ''' </summary>
    Private Sub RibbonControl_SelectedPageChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RibbonControl.SelectedPageChanged
        If RibbonControl.SelectedPage Is RibbonPage2 Then
            SplitContainerControl1.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Panel2
            lstZK.Visible = True
            lstEP300.Visible = False
        Else
            SplitContainerControl1.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Both
            lstZK.Visible = False
            lstEP300.Visible = True
        End If
    End Sub

    Private Sub BarButtonItem12_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem12.ItemClick
        frmDBConfig.ShowDialog()
    End Sub

    ''' <summary>
    ''' Reads a database path and password from registry keys through modDatabase.ReadKey and opens
    ''' that database with Jet. It joins CHECKINOUT to USERINFO on USERID and copies each punch into
    ''' tbltransaction on the main database, listing it in lstZK.
    ''' </summary>
    Private Sub BarButtonItem11_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem11.ItemClick
        Dim cnn As OleDbConnection
        Try
            Dim icmd As OleDbCommand
            Dim sConnection As String
            Dim DBPath, PWD As String
            Dim rwDataReader As OleDbDataReader
            Dim strSQL, DateVal, StampStat As String
            DBPath = modDatabase.ReadKey("HKCU\SOFTWARE\DRAVABEX TimeStamp\Connect ZK\Database")
            PWD = modDatabase.ReadKey("HKCU\SOFTWARE\DRAVABEX TimeStamp\Connect ZK\PWD")
            sConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DBPath & ";Jet OLEDB:Database Password=" & PWD & ";"
            cnn = New OleDbConnection(sConnection)
            strSQL = ""
            ' The reader columns used below are 0 Badgenumber, 1 the check time, 3 SENSORID (used
            ' as the terminal) and 4 CHECKTYPE.
            strSQL = "SELECT USERINFO.Badgenumber," & _
                     "CHECKINOUT.CHECKTIME AS DateVal," & _
                     "MID(CHECKINOUT.CHECKTIME,10,8) AS TimeVal," & _
                     "CHECKINOUT.SENSORID AS FacID," & _
                     "CHECKINOUT.CHECKTYPE AS InOutOption" & _
                     " FROM CHECKINOUT,USERINFO" & _
                     " WHERE CHECKINOUT.USERID=USERINFO.USERID;"

            icmd = New OleDbCommand(strSQL, cnn)
            If cnn.State = ConnectionState.Closed Then
                cnn.Open()
            End If
            rwDataReader = icmd.ExecuteReader
            DateVal = ""
            StampStat = ""
            strSQL = ""
            lstZK.Items.Clear()
            Do While rwDataReader.Read

                ' A check time of 2024-05-01 08:05:09 becomes "2567/05/01 08:05:09".
                DateVal = ChangeDate(CDate(rwDataReader(1))) & " " & FormatTime(CDate(rwDataReader(1)))
                If rwDataReader(4) = "I" Or rwDataReader(4) = "i" Then
                    StampStat = "IN"
                ElseIf rwDataReader(4) = "O" Or rwDataReader(4) = "o" Then
                    StampStat = "OUT"
                End If

                strSQL = "Delete from tbltransaction where TerminalID = ? and HumanID = ? and StampDateTime = ? and StampStat = ?;"
                ' Arguments follow the order of the "?" markers: terminal, person, date, status.
                ImportTA(strSQL, rwDataReader(3).ToString(), rwDataReader(0).ToString(), DateVal, StampStat)

                strSQL = "Insert into tbltransaction(TerminalID,HumanID,StampDateTime,StampStat,Process,Upload) values(?,?,?,?,'0','1');"
                ImportTA(strSQL, rwDataReader(3).ToString(), rwDataReader(0).ToString(), DateVal, StampStat)

                Dim NewItem As ListViewItem
                NewItem = New ListViewItem(lstZK.Items.Count)
                NewItem.Checked = True
                NewItem.SubItems.Add(rwDataReader(0))
                NewItem.SubItems.Add(DateVal)
                NewItem.SubItems.Add(StampStat)
                NewItem.SubItems.Add(rwDataReader(3))
                lstZK.Items.Insert(lstZK.Items.Count, NewItem)

            Loop
            cnn.Close()
            XtraMessageBox.Show("Import ZK to TA Complete !!!", "Promt", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            ' The source connection is closed only if it was created before the failure.
            If cnn IsNot Nothing Then cnn.Close()
            XtraMessageBox.Show(ex.Message, "System promt", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    ''' <summary>
    ''' Runs a statement through a DataAdapter's Fill; delete and insert return no rows, so Fill
    ''' only executes them. Fill opens and closes its own connection from sConnectionString on each
    ''' call, and the values are bound in order as "?" parameters.
    ''' </summary>
    Private Sub ImportTA(ByVal strSQL As String, ByVal ParamArray values() As Object)
        Dim dtsTransaction As New DataSet
        Dim tmpDA As OleDbDataAdapter
        tmpDA = New OleDbDataAdapter(strSQL, sConnectionString)
        For Each value As Object In values
            tmpDA.SelectCommand.Parameters.AddWithValue("?", value)
        Next
        tmpDA.Fill(dtsTransaction, "tblTransaction")
    End Sub

    ''' <summary>
    ''' Returns "yyyy/MM/dd", adding 543 to a year of 2500 or less, so 2024-05-01 becomes
    ''' "2567/05/01" and a year of 2600 is kept. On Error Resume Next lets an error leave the
    ''' earlier empty result in place instead of throwing.
    ''' </summary>
    Function ChangeDate(ByVal sDate As Date) As String
        On Error Resume Next
        Dim strDay As String
        Dim strMonth As String
        Dim strYear As String
        ChangeDate = ""
        ' "0#" pads to two digits, so day 5 becomes "05".
        strDay = Format(sDate.Day, "0#")
        strMonth = Format(sDate.Month, "0#")
        If sDate.Year > 2500 Then
            strYear = sDate.Year
        Else
            strYear = sDate.Year + 543
        End If
        ChangeDate = strYear & "/" & strMonth & "/" & strDay

    End Function
    ''' <summary>
    ''' Builds a two-digit 24-hour time, so 8:05:09 becomes "08:05:09".
    ''' </summary>
    Function FormatTime(ByVal sDate As Date) As String
        Return String.Format("{0}:{1}:{2}", Format(sDate.Hour, "00"), Format(sDate.Minute, "00"), Format(sDate.Second, "00"))
    End Function
End Class
End Namespace
