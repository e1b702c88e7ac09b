Imports DaliSupportMDB
Imports Xunit

' 007's OPCSupport on a StatusReports.mdb made from 005's schema.
Public Class SaveTemplateTests

    <Fact>
    Public Sub ChangedTemplateIsReadBackChanged()
        Dim DB As New OPCSupport()
        DB.Open(Sqlite3.Make("StatusReports.sql"))
        ' The values fill all fifteen columns in schema order: ID, Name, Description, three
        ' filters, Level, StartID, EndID, Path, Selection, RunOptions, FilterOptions, SiteCode and
        ' TestDuration.
        DB.ExecuteSql("INSERT INTO Templates VALUES (1, 'Weekly', 'Floor 1', 'North*', '', '', 23, 1, 9, '/data', '101', 1, 2, 4, 180)")
        Dim template As EMTemplates = DB.GetTemplate(1)
        template.Name = "O'Neil's wing"
        template.Level = 25
        template.Section = "0110"
        template.TestDuration = 60

        DB.SaveTemplate(1, template)

        Dim saved As EMTemplates = DB.GetTemplate(1)
        ' RunOptions 1 and SiteCode 4 were left unchanged and are expected back as inserted,
        ' beside the new name, level, section and duration.
        Assert.Equal("O'Neil's wing|Floor 1|North*|25|1|9|/data|0110|1|2|4|60",
                     String.Join("|", New Object() {saved.Name, saved.Description, saved.Filter1, saved.Level, saved.StartID, saved.EndID,
                                                    saved.Path, saved.Section, saved.RunOptions, saved.FilterOptions, saved.SiteCode, saved.TestDuration}))
        DB.Close()
    End Sub
End Class
