Imports DaliSpyDB
Imports Xunit

' SpySupport as a trace logger calls it, on a trace database made from the shipped schema.
Public Class SpySupportTests

    <Fact>
    Public Sub InsertTraceStoresTheRowWithItsDate()
        Dim file As String = Sqlite3.Make("TraceData.sql")
        Dim DB As New SpySupport()
        DB.Open(file)

        DB.InsertTrace(3, 4, 2024, 9, 5, 7, 12, 300, 2, 1, 2, 3, 4, 5, 6, 7, "Lamp 'A' failed")
        DB.InsertTrace(4, 4, 2024, 9, 5, 7, 12, 301, 2, 0, 0, 0, 0, 0, 0, 0, "")
        DB.Close()

        Assert.Equal("2024-04-03 09:05:07|12|300|2|1|2|3|4|5|6|7|Lamp 'A' failed" + vbLf + "2024-04-04 09:05:07|12|301|2|0|0|0|0|0|0|0| ",
                     Sqlite3.Run(file, "SELECT * FROM TraceData ORDER BY TransactionID"))
    End Sub
End Class
