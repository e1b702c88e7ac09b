Imports DaliSupportMDB
Imports Xunit

' OPCSupport on databases made from the shipped schemas, called as 009 calls it.
Public Class OPCSupportTests

    ''' <summary>
    ''' Each call builds a new GUID-named temp database from the schema, so tests share no rows.
    ''' </summary>
    Private Shared Function Open(ByVal schema As String) As OPCSupport
        Dim DB As New OPCSupport()
        DB.Open(Sqlite3.Make(schema))
        Return DB
    End Function

    ' 009's TemplateNew insert.
    Private Shared Sub AddTemplate(ByVal DB As OPCSupport, ByVal ID As Integer, ByVal Name As String, ByVal RunOptions As Short)
        ' Each template gets Description 'Floor <ID>', filters 'North*', '' and 'South*', Level
        ' 23, StartID 1, EndID 9, Path '/data', FilterOptions 2 and an empty Selection; SiteCode
        ' and TestDuration are not set.
        DB.ExecuteSql("INSERT INTO Templates ( ID,Name,Description,Filter1,Filter2,Filter3,[Level],StartID,EndID," +
                      "Path,Selection,RunOptions,FilterOptions) VALUES (" + ID.ToString() + ", '" + Name + "', 'Floor " +
                      ID.ToString() + "', 'North*', '', 'South*', 23 , 1 , 9 , '/data', '', " + RunOptions.ToString() + " , 2)")
    End Sub

    ' 009's AlterRecords and TestNew.
    Private Shared Sub AddTests(ByVal DB As OPCSupport, ByVal ParamArray Names As String())
        ' The shipped Tests table lacks TestType and Title, as the ExecuteSql test below shows, so
        ' both are added first.
        DB.ExecuteSql("ALTER TABLE Tests ADD COLUMN TestType SHORT")
        DB.ExecuteSql("ALTER TABLE Tests ADD COLUMN Title TEXT(50)")
        For ID As Integer = 1 To Names.Length
            ' Test n is named '<name>_n' and gets TestType n, so Weekly, Weekly, Monthly yields
            ' Weekly_1, Weekly_2 and Monthly_3 with types 1, 2 and 3.
            DB.ExecuteSql("INSERT INTO Tests ( ID,TemplateID,Name,Notes,TestType, Title ) VALUES (" + ID.ToString() + ",1,'" +
                          Names(ID - 1) + "_" + ID.ToString() + "','Note'," + ID.ToString() + " , 'Function' )")
        Next
    End Sub

    <Fact>
    Public Sub TemplatesAreListedByNameFilteredByRunOptionAndReadBackWhole()
        Dim DB As OPCSupport = Open("StatusReports.sql")
        AddTemplate(DB, 1, "Weekly", 1)
        AddTemplate(DB, 2, "Annual", 0)
        ' Only template 1 gets a Selection, SiteCode and TestDuration, which the read-back below
        ' must show.
        DB.ExecuteSql("UPDATE Templates SET Selection = '101', SiteCode = 4, TestDuration = 180 WHERE ID = 1")

        ' Annual is inserted second but listed first, so the list is expected in name order; given
        ' an argument, only templates with that RunOptions come back.
        Assert.Equal(New String() {"Annual", "Weekly"}, DB.ListTemplates().Cast(Of EMTemplates)().Select(Function(t) t.Name))
        Assert.Equal(New Integer() {1}, DB.ListTemplates(1).Cast(Of EMTemplates)().Select(Function(t) t.ID))
        Assert.Equal(New Integer() {2}, DB.ListTemplates(0).Cast(Of EMTemplates)().Select(Function(t) t.ID))

        Dim template As EMTemplates = DB.GetTemplate(1)
        ' Section carries the Selection value 101, and SiteCode 4 and TestDuration 180 come from
        ' the UPDATE above.
        Assert.Equal("Weekly|Floor 1|North*||South*|23|1|9|/data|101|1|2|4|180", Flatten(template))
        DB.Close()
    End Sub

    <Fact>
    Public Sub SavedTemplateIsReadBack()
        Dim DB As OPCSupport = Open("StatusReports.sql")
        AddTemplate(DB, 1, "Weekly", 1)
        AddTemplate(DB, 2, "Annual", 0)
        Dim template As EMTemplates = DB.GetTemplate(1)
        ' The apostrophes are expected to survive the save, as the assertion below reads the name
        ' back unchanged.
        template.Name = "O'Neil's wing"
        template.Level = 25
        template.Section = "0110"
        template.RunOptions = 0
        template.TestDuration = 60

        DB.SaveTemplate(1, template)

        ' SiteCode is expected as 0 here, since nothing in this test set it.
        Assert.Equal("O'Neil's wing|Floor 1|North*||South*|25|1|9|/data|0110|0|2|0|60", Flatten(DB.GetTemplate(1)))
        ' Template 2 keeps its name, so the save is expected to touch only row 1.
        Assert.Equal("Annual", DB.GetTemplateName(2))
        DB.Close()
    End Sub

    Private Shared Function Flatten(ByVal t As EMTemplates) As String
        Return String.Join("|", New Object() {t.Name, t.Description, t.Filter1, t.Filter2, t.Filter3, t.Level, t.StartID,
                                              t.EndID, t.Path, t.Section, t.RunOptions, t.FilterOptions, t.SiteCode, t.TestDuration})
    End Function

    <Fact>
    Public Sub ExecuteSqlThrowsUntilTheTestTypeColumnIsAdded()
        Dim DB As OPCSupport = Open("StatusReports.sql")
        ' The query fails while the schema lacks TestType and succeeds once the column is added.
        Assert.ThrowsAny(Of Exception)(Sub() DB.ExecuteSql("SELECT * FROM Tests WHERE TestType = 1"))
        DB.ExecuteSql("ALTER TABLE Tests ADD COLUMN TestType SHORT")
        DB.ExecuteSql("SELECT * FROM Tests WHERE TestType = 1")
        DB.Close()
    End Sub

    <Fact>
    Public Sub TestFoundByNameIsTheNewestWithItsTestType()
        Dim DB As OPCSupport = Open("StatusReports.sql")
        AddTemplate(DB, 1, "Weekly", 1)
        AddTests(DB, "Weekly", "Weekly", "Monthly")

        ' Two tests have Weekly names; the newest, ID 2, is expected, with its TestType 2 in
        ' RunOptions rather than the template's 1.
        Dim test As EMTests = DB.GetTest(1, "Weekly")

        Assert.Equal("2|1|Weekly_2|Note|2", String.Join("|", New Object() {test.ID, test.TemplateID, test.Name, test.Notes, test.RunOptions}))
        ' The insert gives no TestDate, yet the test's date is expected to be today.
        Assert.Equal(DateTime.Today, test.TestDate.Date)
        ' No test is named for Annual, so Nothing is expected.
        Assert.Null(DB.GetTest(1, "Annual"))
        DB.Close()
    End Sub

    <Fact>
    Public Sub ResultsOfATestAreListedInTheOrderSaved()
        Dim DB As OPCSupport = Open("StatusReports.sql")
        ' 009's SaveSheet insert.
        For Each row As String In New String() {"1,'North.mdb','10.0.0.5',3,'A','PA1','Emergency','Exit','Hall','FAILURE','10:00','Lamp',3,4,'North'",
                                                "2,'South.mdb','10.0.0.6',4,'B','PB2','Emergency','Exit','Stair','OK','10:01','OK',3,4,'South'",
                                                "1,'North.mdb','10.0.0.5',3,'B','PB7','Emergency','Exit','Lift','OK','10:02','OK',3,4,'North'"}
            ' The Loop column is read back into DaliLoop; two of the three rows belong to test 1.
            DB.ExecuteSql("INSERT INTO Records (TestID,Source,IP,PanelID,Loop,Code,DeviceType,Description,Location,Status," +
                          "StatusTime,Result,[Level],SiteCode,DB ) VALUES (" + row + ")")
        Next

        Dim results As EMRecords() = DB.ListResults(1).Cast(Of EMRecords)().ToArray()

        ' Only test 1's rows come back, PA1 before PB7, in the order they were inserted.
        Assert.Equal(New String() {"PA1", "PB7"}, results.Select(Function(r) r.Code))
        Dim first As EMRecords = results(0)
        Assert.Equal("1|North.mdb|10.0.0.5|3|A|Emergency|Exit|Hall|FAILURE|10:00|Lamp|3|4|North",
                     String.Join("|", New Object() {first.TestID, first.Source, first.IP, first.PanelID, first.DaliLoop, first.DeviceType,
                                                    first.Description, first.Location, first.Status, first.StatusTime, first.Result,
                                                    first.Level, first.SiteCode, first.DB}))
        DB.Close()
    End Sub

    Private Shared Function OpenPoints() As OPCSupport
        Dim DB As OPCSupport = Open("Config.sql")
        ' Both points are on unit 3, channel 5, in areas A and B, with Status and Control 0.
        DB.ExecuteSql("INSERT INTO Config (Unit, Area, Channel, Status, Control, ReadFlag, WriteFlag) VALUES (3, 'A', 5, 0, 0, False, False)")
        DB.ExecuteSql("INSERT INTO Config (Unit, Area, Channel, Status, Control, ReadFlag, WriteFlag) VALUES (3, 'B', 5, 0, 0, False, False)")
        Return DB
    End Function

    <Fact>
    Public Sub ControlCommandIsTakenOnce()
        Dim DB As OPCSupport = OpenPoints()
        Dim panel As Short, area As Char, ID As Short, command As Short
        DB.SetControlCommand(3, "B"c, 5, 7)

        ' The first read returns the command set above for unit 3, area B, point 5.
        DB.GetControlCommand(panel, area, ID, command)
        Assert.Equal("3 B 5 7", String.Join(" ", panel, area, ID, command))
        ' A second read finds panel 0, so the command is taken once and not handed out again.
        DB.GetControlCommand(panel, area, ID, command)
        Assert.Equal(0, panel)
        DB.Close()
    End Sub

    <Fact>
    Public Sub EventDataIsReadBackAsTheCurrentValue()
        Dim DB As OPCSupport = OpenPoints()
        ' Starting at -5 lets the 0 asserted for area B show that the value was really written
        ' out.
        Dim status As Short = -5
        DB.WriteEventData(3, "A"c, 5, 42)

        Assert.True(DB.GetCurrentValue(3, "A"c, 5, status))
        Assert.Equal(42, status)
        Assert.True(DB.GetCurrentValue(3, "B"c, 5, status))
        Assert.Equal(0, status)
        ' Unit 4 has no point, so the call is expected to return False.
        Assert.False(DB.GetCurrentValue(4, "A"c, 5, status))
        DB.Close()
    End Sub
End Class
