Imports System.IO
Imports DaliSpyDB
Imports Xunit

' SpySupport as a trace logger calls it, on a trace database made from the shipped schema.
Public Class SpySupportTests

    <Fact>
    Public Sub InsertTraceStoresTheRowWithItsDate()
        ' Each call to Make builds a new GUID-named database from TraceData.sql, so no rows carry
        ' over between tests.
        Dim file As String = Sqlite3.Make("TraceData.sql")
        Dim DB As New SpySupport()
        DB.Open(file)

        ' Day, month and year come in that order, so 3, 4, 2024 with 9, 5, 7 reads back as
        ' 2024-04-03 09:05:07, and the text keeps its quotes.
        DB.InsertTrace(3, 4, 2024, 9, 5, 7, 12, 300, 2, 1, 2, 3, 4, 5, 6, 7, "Lamp 'A' failed")
        DB.InsertTrace(4, 4, 2024, 9, 5, 7, 12, 301, 2, 0, 0, 0, 0, 0, 0, 0, "")
        DB.Close()

        ' The sqlite3 command prints each row with its columns separated by pipes and the rows
        ' joined by line feeds; the second row's empty text is expected to read back as a single
        ' space.
        Assert.Equal("2024-04-03 09:05:07|12|300|2|1|2|3|4|5|6|7|Lamp 'A' failed" + vbLf + "2024-04-04 09:05:07|12|301|2|0|0|0|0|0|0|0| ",
                     Sqlite3.Run(file, "SELECT * FROM TraceData ORDER BY TransactionID"))
    End Sub

    <Fact>
    Public Sub OpenOfAMissingFileThrows()
        Dim DB As New SpySupport()
        Assert.ThrowsAny(Of Exception)(Sub() DB.Open(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".mdb")))
    End Sub

    ' A database file without the TraceData table, such as another program's .mdb.
    <Fact>
    Public Sub CommandAndTraceThatFailThrow()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".mdb")
        Sqlite3.Run(file, "CREATE TABLE Tests (ID INTEGER)")
        Dim DB As New SpySupport()
        DB.Open(file)

        Assert.ThrowsAny(Of Exception)(Sub() DB.ExecuteSql("DELETE * FROM TraceData"))
        Assert.ThrowsAny(Of Exception)(Sub() DB.InsertTrace(3, 4, 2024, 9, 5, 7, 12, 300, 8, 0, 0, 0, 0, 0, 0, 0, ""))
        DB.Close()
    End Sub
End Class
