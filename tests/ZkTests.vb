Imports Import_Time
Imports Microsoft.Win32

''' <summary>The ZK database setting and its import into TimeStamp (jobs 13 and 14).</summary>
Public Class ZkTests
    ''' <summary>
    ''' The registry key under which the ZK setting keeps its database path (Database) and password
    ''' (PWD).
    ''' </summary>
    Private Const ZkKey As String = "HKEY_CURRENT_USER\SOFTWARE\DRAVABEX TimeStamp\Connect ZK"

    Private Shared Function ZkDatabase() As String
        Return NewDatabase("ZK.sql", "INSERT INTO USERINFO VALUES(1,'1001'); INSERT INTO USERINFO VALUES(2,'1002');" &
                           "INSERT INTO CHECKINOUT VALUES(1,'2026-12-15 08:00:00','I','3'); INSERT INTO CHECKINOUT VALUES(1,'2569-03-04 10:00:00','i','3'); INSERT INTO CHECKINOUT VALUES(2,'2026-01-02 17:05:30','O','4')")
    End Function

    <Fact>
    Sub SettingTestsTheConnectionAndSavesOnlyADatabaseThatOpens()
        Dim zk As String = ZkDatabase()
        Dim main = Start(Nothing)
        Try
            ' Queued first because the browse button inside the settings dialog opens this file
            ' dialog.
            OnFileDialog(zk)
            OnDialog(Of frmDBConfig)(Sub(dialog)
                                         dialog.btnbrowsZK.PerformClick()
                                         dialog.txtpassZK.Text = "secret"
                                         dialog.btnTestConnZK.PerformClick()
                                         dialog.btnConnZK.PerformClick()
                                     End Sub)
            Click(main, "DatabaseZK Setting")
            ' One message from the connection test and one from saving.
            Assert.Equal({"Data Source Connected Successfully", "Database Config Connection Complete"}, Messages)
            ' Saving also sets UseZK to 1 under Configuration Connection Tools.
            Assert.Equal({zk, "secret", "1"}, {Registry.GetValue(ZkKey, "Database", Nothing), Registry.GetValue(ZkKey, "PWD", Nothing),
                         Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\DRAVABEX TimeStamp\Configuration Connection Tools", "UseZK", Nothing)})

            ' Cleared so that only the messages of the second round are counted.
            Messages.Clear()
            OnDialog(Of frmDBConfig)(Sub(dialog)
                                         dialog.txtDatabaseZK.Text = zk & ".missing"
                                         dialog.btnTestConnZK.PerformClick()
                                         dialog.btnConnZK.PerformClick()
                                     End Sub)
            Click(main, "DatabaseZK Setting")
            Assert.Equal(2, Messages.Count)
            Assert.All(Messages, Sub(message) Assert.Contains("Could not find file", message))
            ' A database that fails to open is not saved: the path from the first round stays.
            Assert.Equal(zk, Registry.GetValue(ZkKey, "Database", Nothing))
        Finally
            [Stop]()
        End Try
    End Sub

    <Fact>
    Sub ImportWritesEachCheckInOnceIntoTimeStampAndListsIt()
        Dim timeStamp As String = NewDatabase("TimeStamp.sql")
        Dim main = Start(timeStamp)
        Try
            Registry.SetValue(ZkKey, "Database", ZkDatabase())
            ' A second import must add no rows, yet it still reports completion.
            Click(main, "Import DBZK to TA")
            Click(main, "Import DBZK to TA")
            ' 2026 dates gain 543 years, while the check-in already dated 2569 keeps its year;
            ' ordering by HumanID then StampDateTime puts the 03/04 row of 1001 first.
            Assert.Equal({"3|1001|2569/03/04 10:00:00|IN|0|1", "3|1001|2569/12/15 08:00:00|IN|0|1", "4|1002|2569/01/02 17:05:30|OUT|0|1"}, Rows(timeStamp, "SELECT * FROM tbltransaction ORDER BY HumanID, StampDateTime"))
            ' The list keeps the order of the ZK check-ins and shows the shifted years.
            Assert.Equal({"1001 2569/12/15 08:00:00 IN 3", "1001 2569/03/04 10:00:00 IN 3", "1002 2569/01/02 17:05:30 OUT 4"},
                         Listed(main.lstZK))
            Assert.Equal({"Import ZK to TA Complete !!!", "Import ZK to TA Complete !!!"}, Messages)
        Finally
            [Stop]()
        End Try
    End Sub

    <Fact>
    Sub ImportWithoutTimeStampShowsAnErrorAndWritesNothing()
        Dim main = Start(Nothing)
        Try
            Registry.SetValue(ZkKey, "Database", ZkDatabase())
            Click(main, "Import DBZK to TA")
            Assert.DoesNotContain("Import ZK to TA Complete !!!", Messages)
            ' Exactly one message, an error whose text this test leaves open.
            Assert.Single(Messages)
            Assert.Empty(main.lstZK.Items)
        Finally
            [Stop]()
        End Try
    End Sub
End Class
