Imports DaliSupportMDB
Imports Xunit

' GetTest(ID) on a StatusReports.mdb, in 005's OPCSupport and, linked into its tests, in 007's.
Public Class GetTestByIDTests

    <Fact>
    Public Sub TestReadByIDCarriesItsTemplatesRunOptions()
        Dim DB As New OPCSupport()
        DB.Open(Sqlite3.Make("StatusReports.sql"))
        DB.ExecuteSql("INSERT INTO Templates (ID, Name, RunOptions) VALUES (1, 'Weekly', 1)")
        DB.ExecuteSql("INSERT INTO Tests (ID, TemplateID, Name) VALUES (1, 1, 'Weekly_1')")
        ' Both tests belong to template 1, and neither Tests row is given a RunOptions, so the 1
        ' asserted below can only come from the template.
        DB.ExecuteSql("INSERT INTO Tests (ID, TemplateID, Name) VALUES (2, 1, 'Monthly_2')")

        Dim test As EMTests = DB.GetTest(2)

        Assert.Equal("2|1|Monthly_2|1", String.Join("|", New Object() {test.ID, test.TemplateID, test.Name, test.RunOptions}))
        ' No test has ID 3, so the lookup is expected to give Nothing.
        Assert.Null(DB.GetTest(3))
        DB.Close()
    End Sub
End Class
