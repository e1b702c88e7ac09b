''' <summary>
''' Wraps one shared OLE DB connection to an Access-style database file and exposes typed read and
''' write helpers over its Config, Templates, Tests and Records tables. Open must run first, since
''' every query goes through cnSQL, and Close releases it. The OPC methods use Config rows, keyed by
''' Unit, Area and Channel, as a mailbox: SetControlCommand raises WriteFlag, GetControlCommand
''' takes one flagged row and clears it through ClearCommand, and WriteEventData stores a status
''' with ReadFlag. The utility methods map reader rows into EMTemplates, EMTests and EMRecords
''' objects by column ordinal, so their field order must match the tables' column order.
''' </summary>
Public Class OPCSupport

    Protected Const SQL_CONNECTION_STRING As String = "Server=localhost;DataBase=CeOS;Integrated Security=SSPI;Connect Timeout=5"
    Protected Const MSDE_CONNECTION_STRING As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\Program Files\Monitor Software\sssa.mdb;User Id=admin;Password=;"

    Private ConnectionString As String = MSDE_CONNECTION_STRING
    Private HasConnected As Boolean = False
    ''' <summary>
    ''' The single connection shared by every query and command in the class; it is assigned only by
    ''' Open, so calls made before Open find it Nothing.
    ''' </summary>
    Private cnSQL As System.Data.OleDb.OleDbConnection

    'Open Database


    Public Sub Open(ByVal dbName As String)
        ' The file path is placed straight into a Jet provider string, so dbName must be a full
        ' path to the database file.
        Dim strconnection As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + dbName + ";User Id=admin;Password=;"
        Try
            cnSQL = New System.Data.OleDb.OleDbConnection(strconnection)
            cnSQL.Open()
            Console.WriteLine("Good " + dbName)
        Catch ex As Exception
            Console.WriteLine("Bad " + dbName)
        End Try

    End Sub

    'Close Database

    Public Sub Close()
        Try
            cnSQL.Close()
            cnSQL.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    'Sub RetrieveList-Retrieve SQL Result

    Public Function RetrieveList(ByVal strSQL As String) As OleDb.OleDbDataReader
        ' Every failure, including a closed connection or bad SQL, is swallowed and the function
        ' falls through to return Nothing; callers then hit an exception on dr.Read and go down
        ' their own Catch path.
        Try
            Dim cmd As New System.Data.OleDb.OleDbCommand(strSQL, cnSQL)
            ' The caller owns the returned reader and must close it before running another command
            ' on the same connection.
            Return cmd.ExecuteReader 'Err Catch

        Catch ex As System.Data.OleDb.OleDbException

        Catch ex As Exception

        End Try
        RetrieveList = Nothing
    End Function

    'Execute SQL

    Public Sub ExecuteSql(ByVal strSQL As String)
        ' No error handling here: any failure reaches the caller, which is how the OPC write
        ' methods surface database errors through their rethrow.
        Dim cmd As New System.Data.OleDb.OleDbCommand(strSQL, cnSQL)
        cmd.ExecuteNonQuery()
        cmd.Dispose()
    End Sub

#Region "OPC Interface"

    Public Sub WriteEventData(ByVal Panel As Short, ByVal UnitType As Char, ByVal ID As Short, ByVal Status As Short)
        Try
            ' Marks the Config row for this panel, area letter and channel with the new status and
            ' sets ReadFlag; the single character is passed through Replace so that a quote
            ' becomes two quotes inside the SQL literal.
            Dim SQL As String = "UPDATE Config SET Config.Status = " + Status.ToString + " , ReadFlag = True  " + _
                                "WHERE Unit = " + Panel.ToString + " AND Area = '" + Replace(UnitType, "'", "''") + "' AND Channel = " + ID.ToString

            ExecuteSql(SQL)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ClearCommand(ByVal Panel As Short, ByVal UnitType As Char, ByVal ID As Short)
        Try
            ' Resets WriteFlag so the row is no longer picked up by GetControlCommand.
            Dim SQL As String = "UPDATE Config SET Config.WriteFlag = False  " + _
                                "WHERE Unit = " + Panel.ToString + " AND Area = '" + Replace(UnitType, "'", "''") + "' AND Channel = " + ID.ToString
            ExecuteSql(SQL)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetCurrentValue(ByVal Panel As Short, ByVal UnitType As Char, ByVal ID As Short, ByRef Status As Short) As Boolean

        Dim dr As OleDb.OleDbDataReader = Nothing
        Dim SQL As String = "SELECT * FROM Config " + _
                            "WHERE Unit = " + Panel.ToString + " AND Area = '" + Replace(UnitType, "'", "''") + "' AND Channel = " + ID.ToString
        ' Status is written only when a row is found; on a miss or an error the caller's variable
        ' keeps its old value and False is returned.
        GetCurrentValue = False

        Try
            dr = RetrieveList(SQL)
            If dr.Read() Then
                ' Ordinal 19 of SELECT * is taken as the Status column, so a change to the Config
                ' column order changes what is read here.
                Status = dr.GetInt16(19) 'Status
                GetCurrentValue = True
            End If
            dr.Close()
        Catch ex As Exception
            If Not IsNothing(dr) Then dr.Close()
        End Try

        Return GetCurrentValue
    End Function


    Public Sub GetControlCommand(ByRef Panel As Short, ByRef UnitType As Char, ByRef ID As Short, ByRef Command As Short)
        Dim dr As OleDb.OleDbDataReader = Nothing
        ' With no ORDER BY, which flagged row comes first is up to the database; one row is
        ' handled per call.
        Dim SQL As String = "SELECT * FROM Config Where WriteFlag = True"

        Try
            dr = RetrieveList(SQL)
            If dr.Read() Then
                ' Ordinals 3, 4, 5 and 20 are read as Unit, Area, Channel and Control; only the
                ' first character of the Area text is kept, and an empty Area string throws and so
                ' gives Panel = 0.
                Panel = dr.GetInt16(3)
                UnitType = Convert.ToChar(dr.GetString(4).Substring(0, 1))
                ID = dr.GetInt16(5)
                Command = dr.GetInt16(20)
            Else
                ' Panel = 0 is the signal to the caller that no command is pending, so real panels
                ' must be numbered from 1.
                Panel = 0
            End If
            dr.Close()
            ' Clearing WriteFlag here means each command set by SetControlCommand is returned
            ' once. If ClearCommand fails, Panel = 0 is returned and the row stays pending.
            If Panel > 0 Then ClearCommand(Panel, UnitType, ID)
        Catch ex As Exception
            Try
                dr.Close()
            Catch ex1 As Exception
            End Try
            ' Any error, including RetrieveList returning Nothing, is reported to the caller as no
            ' pending command.
            Panel = 0
        End Try
    End Sub

    Public Sub SetControlCommand(ByVal Panel As Short, ByVal UnitType As Char, ByVal ID As Short, ByVal Cmd As Short)
        Try
            ' Stores the command value and raises WriteFlag, which is the state GetControlCommand
            ' polls for.
            Dim SQL As String = "UPDATE Config SET Config.Control = " + Cmd.ToString + " , WriteFlag = True  " + _
                                "WHERE Unit = " + Panel.ToString + " AND Area = '" + Replace(UnitType, "'", "''") + "' AND Channel = " + ID.ToString

            ExecuteSql(SQL)
        Catch ex As Exception
            Throw
        End Try


    End Sub

#End Region


#Region "Utility"


    'Tests/Evaluation
    Public Function ListTemplates(Optional ByVal RunOption As Int32 = 99) As ArrayList
        Dim alList As New ArrayList
        Dim dr As OleDb.OleDbDataReader = Nothing
        Dim strSQL As String

        ' Values above 1, including the default 99, list every template; 0, 1 or a negative value
        ' filters, e.g. RunOption = 1 gives WHERE RunOptions = 1.
        If RunOption > 1 Then
            strSQL = "SELECT * FROM TEMPLATES ORDER BY Name"
        Else
            strSQL = "SELECT * FROM TEMPLATES  WHERE RunOptions = " + RunOption.ToString + " ORDER BY Name"
        End If

        Try
            dr = RetrieveList(strSQL)
            Do While dr.Read
                Dim template As New EMTemplates
                ' ID and RunOptions are read without a null check, while text columns are skipped
                ' when null; ordinals 6 to 8 are not read in this list.
                template.ID = dr.GetInt32(0)
                If Not dr.IsDBNull(1) Then template.Name = dr.GetString(1)
                If Not dr.IsDBNull(2) Then template.Description = dr.GetString(2)
                If Not dr.IsDBNull(3) Then template.Filter1 = dr.GetString(3)
                If Not dr.IsDBNull(4) Then template.Filter2 = dr.GetString(4)
                If Not dr.IsDBNull(5) Then template.Filter3 = dr.GetString(5)
                If Not dr.IsDBNull(9) Then template.Path = dr.GetString(9)
                If Not dr.IsDBNull(10) Then template.Section = dr.GetString(10)
                template.RunOptions = dr.GetInt16(11)

                alList.Add(template)
            Loop
            dr.Close()
        Catch ex As Exception
            ' On error the rows already added stay in the returned list, so a partial list is
            ' possible rather than an empty one.
            If Not IsNothing(dr) Then dr.Close()
        End Try
        ListTemplates = alList
    End Function

    Public Function GetTemplateName(ByVal nId As Int32) As String
        Dim dr As OleDb.OleDbDataReader = Nothing
        Dim SQL As String = "SELECT * FROM TEMPLATES  WHERE ID = " + nId.ToString + " ORDER BY Name"
        ' Stays empty when the ID has no row, its Name is null or the query fails.
        GetTemplateName = String.Empty

        Try
            dr = RetrieveList(SQL)
            If dr.Read() Then
                If Not dr.IsDBNull(1) Then
                    GetTemplateName = dr.GetString(1)
                End If
            End If
            dr.Close()
        Catch ex As Exception
            If Not IsNothing(dr) Then dr.Close()
        End Try
    End Function


    ''' <summary>
    ''' Writes every field that GetTemplate reads to the template row with this ID.
    ''' </summary>
    Public Sub SaveTemplate(ByVal ID As Int32, ByVal Template As EMTemplates)
        ' OLE DB matches ? placeholders by position, not by name, so the AddWithValue calls must
        ' stay in exactly this order; the @ names are labels only. [Level] is bracketed so the
        ' field name is read as a column.
        Dim cmd As New System.Data.OleDb.OleDbCommand("UPDATE Templates SET Name = ?, Description = ?, Filter1 = ?, Filter2 = ?, Filter3 = ?, " + _
                                                     "[Level] = ?, StartID = ?, EndID = ?, Path = ?, Selection = ?, RunOptions = ?, " + _
                                                     "FilterOptions = ?, SiteCode = ?, TestDuration = ? WHERE ID = ?", cnSQL)
        cmd.Parameters.AddWithValue("@Name", Template.Name)
        cmd.Parameters.AddWithValue("@Description", Template.Description)
        cmd.Parameters.AddWithValue("@Filter1", Template.Filter1)
        cmd.Parameters.AddWithValue("@Filter2", Template.Filter2)
        cmd.Parameters.AddWithValue("@Filter3", Template.Filter3)
        cmd.Parameters.AddWithValue("@Level", Template.Level)
        cmd.Parameters.AddWithValue("@StartID", Template.StartID)
        cmd.Parameters.AddWithValue("@EndID", Template.EndID)
        cmd.Parameters.AddWithValue("@Path", Template.Path)
        ' The object's Section value is written to the Selection column, the same column that
        ' GetTemplate reads back into Section at ordinal 10.
        cmd.Parameters.AddWithValue("@Selection", Template.Section)
        cmd.Parameters.AddWithValue("@RunOptions", Template.RunOptions)
        cmd.Parameters.AddWithValue("@FilterOptions", Template.FilterOptions)
        cmd.Parameters.AddWithValue("@SiteCode", Template.SiteCode)
        cmd.Parameters.AddWithValue("@TestDuration", Template.TestDuration)
        cmd.Parameters.AddWithValue("@ID", ID)
        cmd.ExecuteNonQuery()
        cmd.Dispose()
    End Sub

    Public Function GetTemplate(ByVal ID As Int32) As EMTemplates
        Dim dr As OleDb.OleDbDataReader = Nothing
        Dim strSQL As String

        strSQL = "SELECT * FROM TEMPLATES WHERE ID = " + ID.ToString

        ' A fresh EMTemplates is always returned, never Nothing: with no matching row or a failed
        ' query the caller gets default field values, and an error midway leaves the fields read
        ' so far.
        Dim template As New EMTemplates
        Try
            dr = RetrieveList(strSQL)
            If dr.Read Then
                template.ID = dr.GetInt32(0)
                If Not dr.IsDBNull(1) Then template.Name = dr.GetString(1)
                If Not dr.IsDBNull(2) Then template.Description = dr.GetString(2)
                ' Unlike the text fields around them, the three filters are set to an empty string
                ' when null, so they are never left unset after a row is read.
                If Not dr.IsDBNull(3) Then template.Filter1 = dr.GetString(3) Else template.Filter1 = String.Empty
                If Not dr.IsDBNull(4) Then template.Filter2 = dr.GetString(4) Else template.Filter2 = String.Empty
                If Not dr.IsDBNull(5) Then template.Filter3 = dr.GetString(5) Else template.Filter3 = String.Empty
                ' Level, StartID and EndID are read as single bytes and the numeric fields after
                ' them without null checks; a null or differently typed column throws and ends the
                ' mapping early.
                template.Level = dr.GetByte(6)
                template.StartID = dr.GetByte(7)
                template.EndID = dr.GetByte(8)
                If Not dr.IsDBNull(9) Then template.Path = dr.GetString(9)
                If Not dr.IsDBNull(10) Then template.Section = dr.GetString(10)
                template.RunOptions = dr.GetInt16(11)
                template.FilterOptions = dr.GetInt16(12)
                template.SiteCode = dr.GetInt32(13)
                template.TestDuration = dr.GetInt32(14)
            End If
            dr.Close()
        Catch ex As Exception
            If Not IsNothing(dr) Then dr.Close()
        End Try
        GetTemplate = template

    End Function

    Public Function ListTests(ByVal RunOption As Int32) As ArrayList
        Dim alList As New ArrayList
        Dim dr As OleDb.OleDbDataReader = Nothing
        Dim strSQL As String

        If RunOption > 1 Then
            ' The join goes through the WHERE clause; Templates.RunOptions is appended after the
            ' Tests columns so each test carries its template's run option, with the same above-1
            ' rule as ListTemplates.
            strSQL = "SELECT Tests.*, Templates.RunOptions FROM Tests, Templates WHERE Templates.ID= Tests.TemplateID ORDER BY TestDate Desc"
        Else
            strSQL = "SELECT Tests.*, Templates.RunOptions FROM Tests, Templates WHERE Templates.ID= Tests.TemplateID AND Templates.RunOptions = " + RunOption.ToString + " ORDER BY TestDate Desc"
        End If

        Try
            dr = RetrieveList(strSQL)
            Do While dr.Read
                Dim test As New EMTests
                test.ID = dr.GetInt32(0)
                test.TemplateID = dr.GetInt32(1)
                test.TestDate = dr.GetDateTime(2)
                If Not dr.IsDBNull(3) Then test.Name = dr.GetString(3)
                If Not dr.IsDBNull(4) Then test.Notes = dr.GetString(4)
                test.RunOptions = dr.GetInt16(5)

                alList.Add(test)
            Loop
            dr.Close()
        Catch ex As Exception
        End Try
        ' Runs after the Try so the reader is closed even when the loop threw partway through.
        If Not IsNothing(dr) Then dr.Close()
        ListTests = alList
    End Function

    Public Function GetTest(ByVal ID As Int32) As EMTests
        Dim dr As OleDb.OleDbDataReader = Nothing
        Dim strSQL As String
        ' Stays Nothing when no test with this ID is joined to an existing template, unlike
        ' GetTemplate, which returns an empty object.
        Dim test As EMTests = Nothing

        strSQL = "SELECT Tests.*, Templates.RunOptions FROM Tests, Templates " + _
                    "WHERE Templates.ID= Tests.TemplateID AND Tests.ID = " + ID.ToString

        Try
            dr = RetrieveList(strSQL)
            If dr.Read() Then
                test = New EMTests
                test.ID = dr.GetInt32(0)
                test.TemplateID = dr.GetInt32(1)
                test.TestDate = dr.GetDateTime(2)
                If Not dr.IsDBNull(3) Then test.Name = dr.GetString(3)
                If Not dr.IsDBNull(4) Then test.Notes = dr.GetString(4)
                test.RunOptions = dr.GetInt16(5)
            End If
            dr.Close()
        Catch ex As Exception
            If Not IsNothing(dr) Then dr.Close()
        End Try

        GetTest = test
    End Function


    Public Function GetTest(ByVal ID As Int32, ByVal sName As String) As EMTests
        Dim dr As OleDb.OleDbDataReader = Nothing
        Dim strSQL As String
        Dim test As EMTests = Nothing

        ' Picks the test with the highest ID whose name starts with sName; the ID argument is not
        ' used by this first query.
        strSQL = "SELECT TOP 1 Tests.* FROM Tests " + _
                    "WHERE Name LIKE '" + Replace(sName, "'", "''") + "%' ORDER BY ID DESC"

        Try
            dr = RetrieveList(strSQL)
            ' The fallback runs only when the first query failed and RetrieveList returned
            ' Nothing, not when it simply matched no row; it then matches a three-digit ID prefix,
            ' e.g. ID 7 and sName "Run" give LIKE '007:Run%'.
            If dr Is Nothing Then
                strSQL = "SELECT TOP 1 * FROM Tests " + _
                "WHERE Name LIKE '" + ID.ToString("000") + ":" + Replace(sName, "'", "''") + "%' ORDER BY ID DESC"
                dr = RetrieveList(strSQL)
            End If

            If dr.Read() Then
                test = New EMTests
                test.ID = dr.GetInt32(0)
                test.TemplateID = dr.GetInt32(1)
                test.TestDate = dr.GetDateTime(2)
                If Not dr.IsDBNull(3) Then test.Name = dr.GetString(3)
                If Not dr.IsDBNull(4) Then test.Notes = dr.GetString(4)
                test.RunOptions = dr.GetInt16(5)
            End If
            dr.Close()
        Catch ex As Exception
            If Not IsNothing(dr) Then dr.Close()
        End Try

        GetTest = test
    End Function

    Public Function ListResults(ByVal ID As Int32) As ArrayList
        Dim alList As New ArrayList
        Dim dr As OleDb.OleDbDataReader = Nothing
        Dim strSQL As String

        ' ORDER BY ID returns the records in insertion order of their keys for the one test.
        strSQL = "SELECT * FROM Records WHERE TestID = " + ID.ToString + " ORDER BY ID"

        Try
            dr = RetrieveList(strSQL)
            Do While dr.Read
                Dim record As New EMRecords
                record.ID = dr.GetInt32(0)
                record.TestID = dr.GetInt32(1)
                If Not dr.IsDBNull(2) Then record.Source = dr.GetString(2)
                If Not dr.IsDBNull(3) Then record.IP = dr.GetString(3)
                ' PanelID is read as a 32-bit integer here, while Config units are read as 16-bit
                ' values elsewhere in the class.
                If Not dr.IsDBNull(4) Then record.PanelID = dr.GetInt32(4)
                If Not dr.IsDBNull(5) Then record.DaliLoop = dr.GetString(5)
                If Not dr.IsDBNull(6) Then record.Code = dr.GetString(6)
                If Not dr.IsDBNull(7) Then record.DeviceType = dr.GetString(7)
                If Not dr.IsDBNull(8) Then record.Description = dr.GetString(8)
                If Not dr.IsDBNull(9) Then record.Location = dr.GetString(9)
                If Not dr.IsDBNull(10) Then record.Status = dr.GetString(10)
                If Not dr.IsDBNull(11) Then record.StatusTime = dr.GetString(11)
                ' Ordinal 12 is skipped; Level and SiteCode at 14 and 15 are read without null
                ' checks, so a null there ends the loop and returns the records gathered so far.
                If Not dr.IsDBNull(13) Then record.Result = dr.GetString(13)
                record.Level = dr.GetInt32(14)
                record.SiteCode = dr.GetInt32(15)
                If Not dr.IsDBNull(16) Then record.DB = dr.GetString(16)

                alList.Add(record)
            Loop
            dr.Close()
        Catch ex As Exception
        End Try
        If Not IsNothing(dr) Then dr.Close()
        ListResults = alList
    End Function

#End Region
End Class
