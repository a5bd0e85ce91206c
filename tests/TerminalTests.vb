Imports Import_Time

''' <summary>Add, modify and delete a terminal (jobs 4 to 6).</summary>
Public Class TerminalTests

    ''' <summary>
    ''' Each saved terminal as No|S/N|name|link mode|port or IP, in number order.
    ''' </summary>
    Private Shared Function Saved() As List(Of String)
        Return Rows(Path.Combine(Folder, "DBExport.mdb"), "SELECT * FROM FPTermenal ORDER BY FPNumber")
    End Function

    ''' <summary>
    ''' The action is queued before the click because the Add button opens the terminal dialog
    ''' modally. The action fills the fields and presses SimpleButton1 while that dialog is open.
    ''' </summary>
    Private Shared Sub Add(main As frmMain, fill As Action(Of frmtermenal))
        OnDialog(Of frmtermenal)(Sub(dialog)
                                     fill(dialog)
                                     dialog.SimpleButton1.PerformClick()
                                 End Sub)
        Click(main, "Add")
    End Sub

    <Fact>
    Sub AddProposesTheNextNumberAndSavesComAndNetTerminals()
        Dim main = Start(Nothing)
        Try
            Dim proposed As New List(Of String)
            ' The proposed number is read before anything is typed: 1 with an empty table, then 2
            ' after the first terminal is saved.
            Add(main, Sub(dialog)
                          proposed.Add(dialog.txtNo.Text)
                          dialog.txtID.Text = "5"
                          dialog.txtname.Text = "Front"
                          ' Port index 2 is saved as port 3, with link mode 0.
                          dialog.ComboCom.SelectedIndex = 2
                      End Sub)
            Add(main, Sub(dialog)
                          proposed.Add(dialog.txtNo.Text)
                          dialog.txtID.Text = "7"
                          dialog.txtname.Text = "Back"
                          ' Link mode 1 stores the IP address where a COM terminal stores its
                          ' port.
                          dialog.Rdo1.SelectedIndex = 1
                          dialog.txtIP.Text = "127.0.0.1"
                      End Sub)
            Assert.Equal({"1", "2"}, proposed)
            Assert.Equal({"1|5|Front|0|3", "2|7|Back|1|127.0.0.1"}, Saved())
            Assert.Equal({"1(Front)", "2(Back)"}, main.lstview.Items.Cast(Of ListViewItem).Select(Function(item) item.Text))
            Assert.Empty(Messages)
        Finally
            [Stop]()
        End Try
    End Sub

    <Fact>
    Sub AddWarnsOfAnEmptyFieldAUsedNumberAndAUsedSerialNumberAndSavesNothing()
        Dim main = Start(Nothing, "1,5,Front,0,1")
        Try
            ' Only the name is emptied. The dialog stays open after the warning, and the harness
            ' closes it once this action ends.
            Add(main, Sub(dialog) dialog.txtname.Text = "")
            Add(main, Sub(dialog)
                          ' Number 1 is taken by the terminal made in Start, though S/N 9 is free.
                          dialog.txtNo.Text = "1"
                          dialog.txtID.Text = "9"
                      End Sub)
            ' The proposed number is free here, and only S/N 5 clashes.
            Add(main, Sub(dialog) dialog.txtID.Text = "5")
            ' One warning for each failed save, in this order, and none of them adds a row.
            Assert.Equal({"The termenal infomation is not complete !", "Alraedy have the Temenal number (No.)", "Alraedy have the Device ID (Unit S/N.)"}, Messages)
            Assert.Equal({"1|5|Front|0|1"}, Saved())
        Finally
            [Stop]()
        End Try
    End Sub

    <Fact>
    Sub ModifyLoadsTheOneCheckedTerminalAndSavesItsChanges()
        Dim main = Start(Nothing, "1,5,Front,0,3", "2,7,Back,1,127.0.0.1")
        Try
            Dim loaded As String = Nothing
            OnDialog(Of frmtermenal)(Sub(dialog)
                                         ' Records what the dialog loaded: port 3 shows as Com3,
                                         ' and txtNo is disabled, so the number cannot change.
                                         loaded = String.Join("|", dialog.txtNo.Text, dialog.txtID.Text, dialog.txtname.Text, dialog.Rdo1.SelectedIndex, dialog.ComboCom.Text, dialog.txtNo.Enabled)
                                         dialog.txtname.Text = "Gate"
                                         dialog.Rdo1.SelectedIndex = 1
                                         dialog.txtIP.Text = "127.0.0.2"
                                         dialog.SimpleButton1.PerformClick()
                                     End Sub)
            Check(main, "1(Front)")
            Click(main, "modify")
            Assert.Equal("1|5|Front|0|Com3|False", loaded)
            Assert.Equal({"1|5|Gate|1|127.0.0.2", "2|7|Back|1|127.0.0.1"}, Saved())
            Assert.Contains("1(Gate)", main.lstview.Items.Cast(Of ListViewItem).Select(Function(item) item.Text))
            ' With none checked and then two checked, modify must refuse; only a single checked
            ' terminal is edited.
            Check(main)
            Click(main, "modify")
            Check(main, "1(Gate)", "2(Back)")
            Click(main, "modify")
            Assert.Equal({"Please select one termenal", "Please select one termenal"}, Messages)
        Finally
            [Stop]()
        End Try
    End Sub

    <Fact>
    Sub DeleteRemovesTheCheckedTerminalsAfterTheConfirmationAndKeepsThemWhenTheDatabaseCannotOpen()
        Dim main = Start(Nothing, "1,5,Front,0,1", "2,7,Back,1,127.0.0.1", "3,8,Side,0,2")
        Try
            ' Nothing is checked yet, so this Delete only warns.
            Click(main, "Delete")
            Assert.Equal("No terminal selected !", Messages.Single())
            Check(main, "1(Front)", "3(Side)")
            Reply = DialogResult.Cancel
            Click(main, "Delete")
            Assert.Equal(3, Saved().Count)
            Reply = DialogResult.OK
            Dim export As String = sConnectionStringExport
            ' Points the export connection at a file that does not exist, so the delete fails. It
            ' is restored right after the click, so a failing assert cannot leave it changed.
            sConnectionStringExport = export.Replace("DBExport.mdb", "missing.mdb")
            Click(main, "Delete")
            sConnectionStringExport = export
            Assert.Equal(3, main.lstview.Items.Count)
            Assert.StartsWith("Could not find file", Messages.Last())
            ' Terminals 1 and 3 are still checked from before, so this Delete removes both.
            Click(main, "Delete")
            Assert.Equal({"2|7|Back|1|127.0.0.1"}, Saved())
            Assert.Equal({"2(Back)"}, main.lstview.Items.Cast(Of ListViewItem).Select(Function(item) item.Text))
        Finally
            [Stop]()
        End Try
    End Sub
End Class
