Imports Import_Time

''' <summary>Read record, Import to TA, Clear record and testConnect (jobs 7 to 9 and 15).</summary>
Public Class DeviceTests

    ''' <summary>
    ''' Gives each of three terminals a device file, with terminals 1 and 2 checked and 3 not, so
    ''' the records of S/N 8 (person 3001) must not show up in what the checked-terminal jobs read
    ''' or write.
    ''' </summary>
    Private Shared Function StartWithTwoDevices(timeStamp As String) As frmMain
        Device(5, "1001,2026-12-15 08:00:00,0", "1002,2026-12-15 17:05:00,1")
        ' This third record is already dated in the Buddhist era (2568) and has status 2.
        Device(7, "2001,2025-01-02 07:59:59,0", "2002,2025-01-02 12:00:00,1", "2003,2568-01-02 18:30:00,2")
        Device(8, "3001,2026-12-15 09:00:00,0")
        Dim main = Start(timeStamp, "1,5,Front,0,1", "2,7,Back,1,127.0.0.1", "3,8,Side,0,2")
        Check(main, "1(Front)", "2(Back)")
        Return main
    End Function

    ''' <summary>
    ''' Status 0 lists as IN and 1 as OUT; status 2 gives an empty column, hence the double space
    ''' before the 7 in the last entry.
    ''' </summary>
    Private Shared ReadOnly FiveRecords As String() = {"1001 2026/12/15 08:00:00 IN 5", "1002 2026/12/15 17:05:00 OUT 5",
        "2001 2025/01/02 07:59:59 IN 7", "2002 2025/01/02 12:00:00 OUT 7", "2003 2568/01/02 18:30:00  7"}

    <Fact>
    Sub ReadRecordListsTheRecordsOfTheCheckedTerminals()
        Dim main = StartWithTwoDevices(Nothing)
        Try
            Click(main, "Read record")
            Assert.Equal(FiveRecords, Listed(main.lstEP300))
            Assert.Equal(0, main.ProgressBar1.Value)
            Assert.Equal({"Complete !!!"}, Messages)
        Finally
            [Stop]()
        End Try
    End Sub

    <Fact>
    Sub ImportToTaWritesTheRecordsOnceWithTheBuddhistEraYear()
        Dim timeStamp As String = NewDatabase("TimeStamp.sql")
        Dim main = StartWithTwoDevices(timeStamp)
        Try
            Click(main, "Import to TA")
            ' The second import must add nothing: the table and the list below still hold each of
            ' the five records once.
            Click(main, "Import to TA")
            Assert.Equal(FiveRecords, Listed(main.lstEP300))
            ' Years gain 543, so 2026 becomes 2569 and 2025 becomes 2568, while the record already
            ' dated 2568 keeps its year.
            Assert.Equal({"5|1001|2569/12/15 08:00:00|IN|0|1", "5|1002|2569/12/15 17:05:00|OUT|0|1", "7|2001|2568/01/02 07:59:59|IN|0|1",
                          "7|2002|2568/01/02 12:00:00|OUT|0|1", "7|2003|2568/01/02 18:30:00||0|1"}, Rows(timeStamp, "SELECT * FROM tbltransaction ORDER BY HumanID"))
        Finally
            [Stop]()
        End Try
    End Sub

    <Fact>
    Sub ImportToTaWithoutTimeStampSaysSoAndReadsNothing()
        Dim main = StartWithTwoDevices(Nothing)
        Try
            Click(main, "Import to TA")
            ' With no Connect TimeStamp value in the registry, the job stops before reading any
            ' device.
            Assert.Equal({"Can not connect database TimeStamp !!!"}, Messages)
            Assert.Empty(main.lstEP300.Items)
        Finally
            [Stop]()
        End Try
    End Sub

    <Fact>
    Sub ClearRecordEmptiesTheCheckedDevicesAfterTheConfirmation()
        Dim main = StartWithTwoDevices(Nothing)
        Try
            Reply = DialogResult.Cancel
            Click(main, "Clear record")
            Assert.Equal(2, File.ReadAllLines(Path.Combine(Devices, "5.txt")).Length)
            Reply = DialogResult.OK
            ' Without its file device 7 cannot be reached, so terminal 2 reports a failure while
            ' terminal 1 is still cleared.
            File.Delete(Path.Combine(Devices, "7.txt"))
            Click(main, "Clear record")
            Assert.Equal({"Do you want to clear record ?", "Do you want to clear record ?", "Clear record terminal 1(Front)OK !!!", "Can not Clear record terminal 2(Back) !!!"}, Messages)
            Assert.Equal("", File.ReadAllText(Path.Combine(Devices, "5.txt")))
            Assert.Equal(1, File.ReadAllLines(Path.Combine(Devices, "8.txt")).Length)
        Finally
            [Stop]()
        End Try
    End Sub

    <Fact>
    Sub TestConnectSetsTheIconOfTheListItem()
        Dim main = StartWithTwoDevices(Nothing)
        Try
            File.Delete(Path.Combine(Devices, "8.txt"))
            ' Lets the window handle its pending events for a second before the icons are set by
            ' hand.
            Pump(Function() False, 1)
            main.lstview.Items(0).ImageIndex = 0
            ' Going by these asserts, the S/N in the second field picks the device and the last
            ' field the list row: row 0 gets icon 1 because device 5 answers, and row 2 gets 0
            ' because device 8's file is gone.
            main.testConnect("1,5,127.0.0.1,0")
            main.testConnect("1,8,127.0.0.1,2")
            Assert.Equal({1, 0}, {main.lstview.Items(0).ImageIndex, main.lstview.Items(2).ImageIndex})
            main.lstview.Items(2).ImageIndex = 1
            main.testConnect("1,8,127.0.0.1,2")
            Assert.Equal(0, main.lstview.Items(2).ImageIndex)
        Finally
            [Stop]()
        End Try
    End Sub
End Class
