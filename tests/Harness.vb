Imports Import_Time
Imports Microsoft.Win32
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program as its user does: its own main window under the display, its ribbon buttons clicked,
''' each message box answered with Reply and its text kept in Messages, dialogs filled in by the test.
''' </summary>
Friend Module Harness
    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly Devices As String = Path.Combine(Path.GetTempPath(), "import-time-devices")
    Public ReadOnly Messages As New List(Of String)
    Public Reply As DialogResult = DialogResult.OK
    Private ReadOnly dialogActions As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    Private WithEvents watcher As Timer
    Private ReadOnly opened As New Dictionary(Of Form, Date)

    ''' <summary>
    ''' A fresh export database holding these terminals ("No,S/N,name,link mode,port or IP"), devices folder
    ''' and registry, TimeStamp set to this database when it is not Nothing; then the main window shown.
    ''' </summary>
    Function Start(timeStamp As String, ParamArray terminals As String()) As frmMain
        Messages.Clear()
        dialogActions.Clear()
        opened.Clear()
        Reply = DialogResult.OK
        Environment.CurrentDirectory = Folder
        Dim export As String = Path.Combine(Folder, "DBExport.mdb")
        Sql(export, "DROP TABLE IF EXISTS FPTermenal; DELETE FROM tbltransaction")
        If terminals.Length > 0 Then Sql(export, "CREATE TABLE FPTermenal(FPNumber Integer PRIMARY KEY,FPID VARCHAR(10),NameFP VARCHAR(100),LinkMod Integer,IP_Comp VARCHAR(20))")
        For Each terminal In terminals
            Sql(export, String.Format("INSERT INTO FPTermenal VALUES({0},'{1}','{2}',{3},'{4}')", terminal.Split(","c)))
        Next
        Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\DRAVABEX TimeStamp", False)
        If timeStamp IsNot Nothing Then Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\DRAVABEX TimeStamp\Connect TimeStamp", "Database", timeStamp)
        watcher = New Timer With {.Interval = 50, .Enabled = True}
        Dim main As frmMain = My.MyProject.Forms.frmMain
        main.Show()
        Pump(Function() False, 0.3)
        Return main
    End Function

    Sub New()
        Environment.SetEnvironmentVariable("CKT_DEVICES", Devices)
    End Sub

    Sub [Stop]()
        watcher.Dispose()
        If Directory.Exists(Devices) Then Directory.Delete(Devices, True)
        My.MyProject.Forms.frmtermenal = Nothing
        My.MyProject.Forms.frmDBConfig = Nothing
        My.MyProject.Forms.frmMain = Nothing
    End Sub

    ''' <summary>A database made from a schema in stubs/ (TimeStamp.sql, ZK.sql), then the statements given.</summary>
    Function NewDatabase(schema As String, Optional statements As String = "") As String
        Dim file As String = Path.Combine(Path.GetTempPath(), "import-time-" & schema.Replace(".sql", ".mdb"))
        IO.File.Delete(file)
        Sql(file, IO.File.ReadAllText(Path.Combine(Folder, schema)) & ";" & statements)
        Return file
    End Function

    Function Sql(database As String, statements As String) As DataTable
        Using connection As New SqliteConnection("Data Source=" & database)
            connection.Open()
            Using command As New SqliteCommand(statements, connection), reader As SqliteDataReader = command.ExecuteReader()
                Dim table As New DataTable
                table.Load(reader)
                Return table
            End Using
        End Using
    End Function

    Function Rows(database As String, query As String) As List(Of String)
        Dim result As New List(Of String)
        For Each row As DataRow In Sql(database, query).Rows
            result.Add(String.Join("|", Array.ConvertAll(row.ItemArray, Function(value) Convert.ToString(value))))
        Next
        Return result
    End Function

    Sub Device(serialNumber As Integer, ParamArray records As String())
        Directory.CreateDirectory(Devices)
        IO.File.WriteAllLines(Path.Combine(Devices, serialNumber & ".txt"), records)
    End Sub

    ''' <summary>Each row of a record list without its number; the device's time ends in a NUL, which is dropped.</summary>
    Function Listed(list As ListView) As IEnumerable(Of String)
        Return list.Items.Cast(Of ListViewItem).Select(Function(item) String.Join(" ", item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Select(Function(subItem) subItem.Text.TrimEnd(ChrW(0)))))
    End Function

    Sub Check(main As frmMain, ParamArray items As String())
        For Each item As ListViewItem In main.lstview.Items
            item.Checked = items.Contains(item.Text)
        Next
    End Sub

    Function Pump(condition As Func(Of Boolean), seconds As Double) As Boolean
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(20)
        Loop While Date.Now < until
        Return condition()
    End Function

    ''' <summary>Clicks the ribbon button with this caption, on its page, as the user does.</summary>
    Sub Click(main As frmMain, caption As String)
        For Each page As TabPage In main.RibbonControl.Pages
            For Each button In Buttons(page)
                If button.Text = caption Then
                    main.RibbonControl.SelectedTab = page
                    button.PerformClick()
                    Pump(Function() False, 0.1)
                    Return
                End If
            Next
        Next
        Throw New ArgumentException("No ribbon button " & caption)
    End Sub

    Function Buttons(parent As Control) As IEnumerable(Of Button)
        Dim found As New List(Of Button)
        For Each child As Control In parent.Controls
            If TypeOf child Is Button Then found.Add(DirectCast(child, Button))
            found.AddRange(Buttons(child))
        Next
        Return found
    End Function

    ''' <summary>What the test does in the next dialog of this kind that opens; the dialog is closed after it.</summary>
    Sub OnDialog(Of T As Form)(action As Action(Of T))
        dialogActions.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(form) action(DirectCast(form, T))))
    End Sub

    ''' <summary>In the next file dialog, the file name typed in and Open clicked.</summary>
    Sub OnFileDialog(fileName As String)
        dialogActions.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(FileDialog), Sub(form)
                Dim label As Control = All(form).First(Function(control) control.Text = "File name:")
            Dim box As Control = All(form).Where(Function(control) control.GetType() Is GetType(ComboBox)).OrderBy(Function(control) Math.Abs(control.Top - label.Top)).First()
            box.Text = fileName
            Buttons(form).First(Function(button) button.Text = "Open").PerformClick()
        End Sub))
    End Sub

    Private Function All(parent As Control) As IEnumerable(Of Control)
        Dim found As New List(Of Control)
        For Each child As Control In parent.Controls
            found.Add(child)
            found.AddRange(All(child))
        Next
        Return found
    End Function

    Private Sub watcher_Tick(sender As Object, e As EventArgs) Handles watcher.Tick
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not form.Visible Then Continue For
            If form.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(form.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form)))
                form.DialogResult = Reply
                Continue For
            End If
            Dim kind As Type = If(form.GetType().Name = "DialogForm", GetType(FileDialog), form.GetType())
            Dim index As Integer = dialogActions.FindIndex(Function(pair) pair.Key Is kind)
            If form.Modal AndAlso Not opened.ContainsKey(form) Then opened(form) = Date.Now
            If form.Modal AndAlso index < 0 AndAlso Date.Now - opened(form) > TimeSpan.FromSeconds(10) Then
                ' A dialog that the test did not expect: closed, so that the test fails instead of hanging.
                Messages.Add("unanswered " & form.Text)
                form.Close()
            End If
            If index < 0 OrElse Not form.Modal Then Continue For
            Dim action As Action(Of Form) = dialogActions(index).Value
            dialogActions.RemoveAt(index)
            ' Posted, so that the message boxes the action brings up are answered by the next ticks.
            form.BeginInvoke(Sub()
                                 action(form)
                                 If form.Visible AndAlso kind IsNot GetType(FileDialog) Then form.Close()
                             End Sub)
        Next
    End Sub
End Module
