Imports Import_Time

''' <summary>Read file record, Import file to TA and Export to Text (jobs 10 to 12).</summary>
Public Class FileTests

    ''' <summary>A backup file: a 3-byte big-endian count, then 14 bytes a record (terminal ID in byte 0,
    ''' person ID in bytes 1-4, seconds since 2000-01-01 in bytes 5-8, status in byte 10).</summary>
    Private Shared Function Kq(ParamArray records As String()) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), "import-time-records.kq")
        ' Only the low byte of the record count is set, so at most 255 records can be written.
        Dim data As New List(Of Byte)({0, 0, CByte(records.Length)})
        For Each record In records
            Dim fields As String() = record.Split(","c)
            ' Seconds from 2000-01-01 00:00 to the record's time; for example, 2026-12-15 08:00:00
            ' is 9845 days and 8 hours later, which is 850636800 seconds and fits the four bytes.
            Dim seconds As Long = CLng((Date.Parse(fields(2)) - #1/1/2000#).TotalSeconds)
            Dim person As Long = CLng(fields(1))
            ' Each value is split big-endian by shifting; person 70000 gives bytes 0, 1, 17, 112,
            ' since 70000 = 65536 + 17×256 + 112. Byte 9 and bytes 11 to 13 stay zero.
            data.AddRange({CByte(fields(0)), CByte(person >> 24), CByte((person >> 16) And 255), CByte((person >> 8) And 255), CByte(person And 255),
                           CByte(seconds >> 24), CByte((seconds >> 16) And 255), CByte((seconds >> 8) And 255), CByte(seconds And 255),
                           0, CByte(fields(3)), 0, 0, 0})
        Next
        IO.File.WriteAllBytes(file, data.ToArray())
        Return file
    End Function

    Private Shared ReadOnly TwoRecords As String() = {"5,1001,2026-12-15 08:00:00,0", "7,70000,2025-01-02 17:05:30,1"}

    <Fact>
    Sub ReadFileRecordListsTheRecordsOfABackupFileAndRefusesAnEmptyOne()
        Dim main = Start(Nothing)
        Try
            OnFileDialog(Kq(TwoRecords))
            Click(main, "Read file record")
            ' Status 1 lists as OUT, and the terminal ID from byte 0 ends each entry.
            Assert.Equal({"1001 2026/12/15 08:00:00 IN 5", "70000 2025/01/02 17:05:30 OUT 7"}, Listed(main.lstEP300))
            ' Overwrites the same backup file with zero bytes, which must be refused with File
            ' Error instead of being listed.
            File.WriteAllBytes(Path.Combine(Path.GetTempPath(), "import-time-records.kq"), {})
            OnFileDialog(Path.Combine(Path.GetTempPath(), "import-time-records.kq"))
            Click(main, "Read file record")
            Assert.Equal({"Complete !!!", "File Error!"}, Messages)
        Finally
            [Stop]()
        End Try
    End Sub

    <Fact>
    Sub ImportFileToTaWritesABackupFileWithTheBuddhistEraYear()
        Dim timeStamp As String = NewDatabase("TimeStamp.sql")
        Dim main = Start(timeStamp)
        Try
            OnFileDialog(Kq(TwoRecords))
            Click(main, "Import file to TA")
            ' The stored year is the read year plus 543: 2026 becomes 2569 and 2025 becomes 2568.
            Assert.Equal({"5|1001|2569/12/15 08:00:00|IN|0|1", "7|70000|2568/01/02 17:05:30|OUT|0|1"}, Rows(timeStamp, "SELECT * FROM tbltransaction ORDER BY HumanID"))
            Assert.Equal(2, main.lstEP300.Items.Count)
        Finally
            [Stop]()
        End Try
    End Sub

    <Fact>
    Sub ImportFileToTaWritesEachExcelRowOnceAndChecksColumnsExtensionAndDatabase()
        Dim timeStamp As String = NewDatabase("TimeStamp.sql")
        Dim main = Start(timeStamp)
        Try
            ' The same workbook imported twice must store its rows once; the three-column workbook
            ' is refused for its column count.
            For Each name In {"records.xlsx", "records.xlsx", "three-columns.xlsx"}
                OnFileDialog(Path.Combine(Folder, "data", name))
                Click(main, "Import file to TA")
            Next
            Dim text As String = Path.Combine(Path.GetTempPath(), "import-time-records.txt")
            ' This text file is empty, yet it is refused for its extension, so its content is
            ' never at issue.
            File.WriteAllText(text, "")
            OnFileDialog(text)
            Click(main, "Import file to TA")
            Assert.Equal({"5|1001|2569/12/15 08:00:00|IN|0|1", "7|2001|2569/12/15 17:05:00|OUT|0|1"}, Rows(timeStamp, "SELECT * FROM tbltransaction ORDER BY HumanID"))
            Assert.Equal({"Complete !!!", "Complete !!!", "Invalid Field Columns", "Invalid file extension!"}, Messages)
        Finally
            [Stop]()
        End Try
        ' A second window with no TimeStamp in the registry: the import must stop at the database
        ' check.
        main = Start(Nothing)
        Try
            Click(main, "Import file to TA")
            Assert.Equal({"Can not connect database TimeStamp !!!"}, Messages)
        Finally
            [Stop]()
        End Try
    End Sub

    <Fact>
    Sub ExportToTextWritesTheFileReadElseTheCheckedTerminalsIntoTheExportDatabase()
        Dim export As String = Path.Combine(Folder, "DBExport.mdb")
        Dim main = Start(Nothing, "1,5,Front,0,1")
        Try
            OnFileDialog(Kq(TwoRecords))
            Click(main, "Read file record")
            ' After Read file record, the export writes the records from the file, years plus 543,
            ' into the DBExport database that Start emptied.
            Click(main, "Export to Text")
            Assert.Equal({"5|1001|2569/12/15 08:00:00|IN|0|1", "7|70000|2568/01/02 17:05:30|OUT|0|1"}, Rows(export, "SELECT * FROM tbltransaction ORDER BY HumanID"))
        Finally
            [Stop]()
        End Try
        ' Stop deleted the devices folder, so device 5 has to be written again for the second
        ' window.
        Device(5, "1001,2026-12-15 08:00:00,0")
        main = Start(Nothing, "1,5,Front,0,1")
        Try
            Check(main, "1(Front)")
            ' With no file read in this fresh window, the export draws on the checked terminal's
            ' device instead, and it shows no message on success.
            Click(main, "Export to Text")
            Assert.Equal({"5|1001|2569/12/15 08:00:00|IN|0|1"}, Rows(export, "SELECT * FROM tbltransaction"))
            Assert.Empty(Messages)
        Finally
            [Stop]()
        End Try
    End Sub
End Class
