' Stand-in for ExportDRAVABEX.exe, the maker's program that exports the export database's records to text:
' it says that it was started and ends.
Module ExportDRAVABEX
    Sub Main()
        System.Console.WriteLine("ExportDRAVABEX started")
    End Sub
End Module
