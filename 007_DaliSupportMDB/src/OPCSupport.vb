' Wraps one OleDb connection to a Jet database file and provides reads and writes over the Config,
' Templates, Tests and Records tables. Open must run first, because every other method issues its
' commands on the shared cnSQL connection that Open creates. Queries go through RetrieveList and
' each caller closes the reader it gets back, while updates go through ExecuteSql or, for
' templates, a parameterised command. Config rows form a command hand-off: SetControlCommand
' raises WriteFlag, GetControlCommand picks up one flagged row and lowers the flag again, and
' WriteEventData and GetCurrentValue store and read a row's Status.
Option Explicit On 

Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Environment

Public Class OPCSupport
    Protected Const SQL_CONNECTION_STRING As String = "Server=localhost;DataBase=CeOS;Integrated Security=SSPI;Connect Timeout=5"
    Protected Const MSDE_CONNECTION_STRING As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\Program Files\Monitor Software\sssa.mdb;User Id=admin;Password=;"
    Private ConnectionString As String = MSDE_CONNECTION_STRING
    Private HasConnected As Boolean = False
    ''' <summary>
    ''' The connection used by every query and update; it stays Nothing until Open succeeds and is
    ''' released by Close.
    ''' </summary>
    Private cnSQL As OleDbConnection

    ''' <summary>
    ''' Failure is written to the console and thrown to the caller.
    ''' </summary>
    Public Sub Open(ByVal dbName As String)

        ' dbName is the path of the database file and is inserted into the connection string as
        ' given.
        Dim strconnection As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dbName & ";User Id=admin;Password=;"

        Try
            cnSQL = New OleDbConnection(strconnection)
            cnSQL.Open()
            Console.WriteLine("Good " & dbName)
        Catch e As Exception
            Console.WriteLine("Bad " & dbName)
            ' Rethrowing after the console message lets the caller decide whether the program can
            ' continue without a database.
            Throw
        End Try

    End Sub 'Open
    ''' <summary>
    ''' Errors are discarded here, so calling Close before Open, when cnSQL is still Nothing,
    ''' returns quietly.
    ''' </summary>
    Public Sub Close()
        Try
            cnSQL.Close()
            cnSQL.Dispose()

        Catch ex As Exception
        End Try
    End Sub 'Close

    ''' <summary>
    ''' The caller owns the returned reader and must close it; an error is thrown to the caller.
    ''' </summary>
    Public Function RetrieveList(ByVal strSQL As String) As OleDbDataReader
        Try
            ' The reader keeps using cnSQL, so the connection must stay open until the caller has
            ' closed the reader.
            Dim command As New OleDbCommand(strSQL, cnSQL)
            Return command.ExecuteReader()
        Catch E As OleDbException
            Throw
        Catch ex As Exception
            Throw
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Failures appear only as a message box and are not passed on, so callers such as
    ''' WriteEventData get no exception when their SQL fails.
    ''' </summary>
    Public Sub ExecuteSql(ByVal strSQL As String)

        Try
            Dim command As New OleDbCommand(strSQL, cnSQL)
            command.ExecuteNonQuery()
            command.Dispose()
        Catch E As OleDbException
            MsgBox(E.Message(), MsgBoxStyle.Critical, "Reporter error")
        Catch ex As Exception
            MsgBox(ex.Message(), MsgBoxStyle.Critical, "Reporter error")
        End Try
    End Sub


    Public Sub WriteEventData(ByVal Panel As Short, ByVal UnitType As Char, ByVal ID As Short, ByVal Status As Short)
        Try
            Dim cmd As String

            ' For Panel 3, UnitType A, ID 12 and Status 5 this builds "UPDATE Config SET
            ' Config.Status = 5 , ReadFlag = True WHERE Unit = 3 AND Area = 'A' AND Channel = 12";
            ' a quote character as UnitType is doubled so the literal stays closed.
            cmd = "UPDATE Config SET Config.Status = " & _
                    Status.ToString & " , ReadFlag = True " & _
                    " WHERE Unit = " & Panel.ToString & _
                    " AND Area = '" & Replace(UnitType, "'", "''") & _
                    "' AND Channel = " & ID.ToString

            ExecuteSql(cmd)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Lowers WriteFlag on the addressed row so that the next GetControlCommand poll does not
    ''' return the same command again.
    ''' </summary>
    Public Sub ClearCommand(ByVal Panel As Short, ByVal UnitType As Char, ByVal ID As Short)

        Try
            Dim cmd As String
            cmd = "UPDATE Config SET Config.WriteFlag = False " & _
                " WHERE Unit = " & Panel.ToString & _
                " AND Area = '" & Replace(UnitType, "'", "''") & _
                "' AND Channel = " & ID.ToString


            ExecuteSql(cmd)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True and sets Status only when a Config row matches Panel, UnitType and ID; with no
    ''' match or any read error it returns False and leaves Status unchanged.
    ''' </summary>
    Public Function GetCurrentValue(ByVal Panel As Short, ByVal UnitType As Char, ByVal ID As Short, ByRef Status As Short) As Boolean
        Dim results As OleDbDataReader = Nothing
        Dim command As String


        command = "SELECT * FROM Config" & _
            " WHERE Unit = " & Panel.ToString & _
            " AND Area = '" & Replace(UnitType, "'", "''") & _
            "' AND Channel = " & ID.ToString

        Dim fRes As Boolean = False

        Try
            results = RetrieveList(command)
            If results.Read Then

                ' Status comes from column ordinal 19 of SELECT *, so this depends on the column
                ' order of the Config table; a null there throws, and the catch then returns
                ' False.
                Status = results.GetInt16(19)

                fRes = True
            End If
            results.Close()
        Catch ex As Exception
            ' RetrieveList may have thrown before assigning results, so the reader is closed only
            ' if it exists.
            If Not IsNothing(results) Then
                results.Close()
            End If
        End Try
        Return fRes
    End Function

    ''' <summary>
    ''' Polls for a pending command. The first row with WriteFlag set fills all four ByRef values
    ''' from ordinals 3, 4, 5 and 20, and its flag is then cleared. Panel = 0 on return means no
    ''' command. There is no ORDER BY, so when several rows are flagged the database decides which
    ''' one comes first.
    ''' </summary>
    Public Sub GetControlCommand(ByRef Panel As Short, ByRef UnitType As Char, ByRef ID As Short, ByRef Command As Short)
        Dim results As OleDbDataReader = Nothing
        Dim sql As String

        sql = "SELECT * FROM Config Where WriteFlag = True"

        Try
            results = RetrieveList(sql)
            If results.Read Then
                Panel = results.GetInt16(3)
                ' Only the first character of Area is kept; an empty Area makes Substring throw,
                ' and the catch then reports no command.
                UnitType = Convert.ToChar(results.GetString(4).Substring(0, 1))
                ID = results.GetInt16(5)
                Command = results.GetInt16(20)
            Else
                Panel = 0
            End If
            ' The reader is closed before ClearCommand runs its UPDATE on the same connection.
            results.Close()
            ' A flagged row whose Unit is 0 or less is not cleared, and to the caller it looks the
            ' same as having no command.
            If Panel > 0 Then
                ClearCommand(Panel, UnitType, ID)
            End If
        Catch ex As Exception
            ' The inner Try is needed because results is still Nothing when RetrieveList itself
            ' failed.
            Try
                results.Close()
            Catch ex1 As Exception
            End Try
            Panel = 0
        End Try

    End Sub


    ''' <summary>
    ''' Write half of the hand-off: it stores Cmd in Control and sets WriteFlag, and
    ''' GetControlCommand later reads the row and clears the flag.
    ''' </summary>
    Public Sub SetControlCommand(ByVal Panel As Short, ByVal UnitType As Char, ByVal ID As Short, ByVal Cmd As Short)
        Try
            Dim command As String

            command = "UPDATE Config SET Config.Control = " & _
                    Cmd.ToString & " , WriteFlag = True " & _
                    " WHERE Unit = " & Panel.ToString & _
                    " AND Area = '" & Replace(UnitType, "'", "''") & _
                    "' AND Channel = " & ID.ToString

            ExecuteSql(command)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Any RunOption above 1, including the default 99, lists every template; 1 or less filters on
    ''' equality, so ListTemplates(1) returns only rows with RunOptions = 1. On a read error the
    ''' templates read so far are returned.
    ''' </summary>
    Public Function ListTemplates(Optional ByVal RunOption As Integer = 99) As ArrayList
        Dim Templates As New ArrayList
        Dim results As OleDbDataReader = Nothing
        Dim SQLString As String

        If RunOption > 1 Then
            SQLString = "SELECT * FROM TEMPLATES ORDER BY Name"
        Else
            SQLString = "SELECT * FROM TEMPLATES " & _
                " WHERE RunOptions = " & RunOption.ToString & _
                " ORDER BY Name"
        End If

        Try
            results = RetrieveList(SQLString)
            While results.Read
                ' Only ordinals 0 to 5 and 9 to 11 are mapped here, so Level, StartID, EndID,
                ' FilterOptions, SiteCode and TestDuration keep the defaults of EMTemplates.
                Dim template As New EMTemplates
                template.ID = results.GetInt32(0)
                If results.IsDBNull(1) = False Then
                    template.Name = results.GetString(1)
                End If
                If results.IsDBNull(2) = False Then
                    template.Description = results.GetString(2)
                End If
                If results.IsDBNull(3) = False Then
                    template.Filter1 = results.GetString(3)
                End If
                If results.IsDBNull(4) = False Then
                    template.Filter2 = results.GetString(4)
                End If
                If results.IsDBNull(5) = False Then
                    template.Filter3 = results.GetString(5)
                End If
                If results.IsDBNull(9) = False Then
                    template.Path = results.GetString(9)
                End If
                If results.IsDBNull(10) = False Then
                    template.Section = results.GetString(10)
                End If
                ' RunOptions is read without a null check; a null ends the loop through the catch,
                ' and the list then holds the rows read so far.
                template.RunOptions = results.GetInt16(11)
                Templates.Add(template)
            End While
            results.Close()
        Catch ex As Exception
            If Not IsNothing(results) Then
                results.Close()
            End If
        End Try

        Return Templates
    End Function

    ''' <summary>
    ''' Returns the Name of the template with ID nId, or an empty string when no row matches, the
    ''' name is null or the query fails.
    ''' </summary>
    Public Function GetTemplateName(ByVal nId As Integer) As String
        Dim results As OleDbDataReader = Nothing
        Dim SQLString As String

        SQLString = "SELECT * FROM TEMPLATES " & _
                " WHERE ID = " & nId.ToString & _
                " ORDER BY Name"
        Dim sName As String = String.Empty

        Try
            results = RetrieveList(SQLString)
            If results.Read Then
                If results.IsDBNull(1) = False Then
                    sName = results.GetString(1)
                End If
            End If
            results.Close()
        Catch ex As Exception
            If Not IsNothing(results) Then
                results.Close()
            End If
        End Try

        Return sName
    End Function

    Public Sub SaveTemplate(ByVal ID As Integer, ByVal Template As EMTemplates)
        ' OleDb binds ? placeholders by position, not by the names given below, so the order of
        ' the AddWithValue calls must match the order of the columns in this statement. The
        ' brackets quote the Level column name.
        Dim command As New OleDbCommand("UPDATE Templates SET Name = ?, Description = ?, Filter1 = ?, Filter2 = ?, Filter3 = ?, " & _
                                        "[Level] = ?, StartID = ?, EndID = ?, Path = ?, Selection = ?, RunOptions = ?, " & _
                                        "FilterOptions = ?, SiteCode = ?, TestDuration = ? WHERE ID = ?", cnSQL)
        command.Parameters.AddWithValue("@Name", Template.Name)
        command.Parameters.AddWithValue("@Description", Template.Description)
        command.Parameters.AddWithValue("@Filter1", Template.Filter1)
        command.Parameters.AddWithValue("@Filter2", Template.Filter2)
        command.Parameters.AddWithValue("@Filter3", Template.Filter3)
        command.Parameters.AddWithValue("@Level", Template.Level)
        command.Parameters.AddWithValue("@StartID", Template.StartID)
        command.Parameters.AddWithValue("@EndID", Template.EndID)
        command.Parameters.AddWithValue("@Path", Template.Path)
        command.Parameters.AddWithValue("@Selection", Template.Section)
        command.Parameters.AddWithValue("@RunOptions", Template.RunOptions)
        command.Parameters.AddWithValue("@FilterOptions", Template.FilterOptions)
        command.Parameters.AddWithValue("@SiteCode", Template.SiteCode)
        command.Parameters.AddWithValue("@TestDuration", Template.TestDuration)
        command.Parameters.AddWithValue("@ID", ID)
        ' This method has no Try, so unlike the other updates any database error reaches the
        ' caller.
        command.ExecuteNonQuery()
        command.Dispose()
    End Sub

    ''' <summary>
    ''' Always returns an object; when no row matches or the read fails, the caller gets a new
    ''' EMTemplates with default values, partly filled if the failure came mid-row.
    ''' </summary>
    Public Function GetTemplate(ByVal ID As Integer) As EMTemplates
        Dim results As OleDbDataReader = Nothing
        Dim SQLString As String


        SQLString = "SELECT * FROM TEMPLATES WHERE ID = " & ID.ToString
        Dim template As New EMTemplates
        Try
            results = RetrieveList(SQLString)
            If results.Read Then
                template.ID = results.GetInt32(0)
                If results.IsDBNull(1) = False Then
                    template.Name = results.GetString(1)
                End If
                If results.IsDBNull(2) = False Then
                    template.Description = results.GetString(2)
                End If
                If results.IsDBNull(3) = False Then
                    template.Filter1 = results.GetString(3)
                Else
                    template.Filter1 = String.Empty
                End If
                If results.IsDBNull(4) = False Then
                    template.Filter2 = results.GetString(4)
                Else
                    template.Filter2 = String.Empty
                End If
                If results.IsDBNull(5) = False Then
                    template.Filter3 = results.GetString(5)
                Else
                    template.Filter3 = String.Empty
                End If
                ' Level, StartID and EndID are read as bytes with no null check, so a null in any
                ' of them stops the mapping at that point.
                template.Level = results.GetByte(6)
                template.StartID = results.GetByte(7)
                template.EndID = results.GetByte(8)
                If results.IsDBNull(9) = False Then
                    template.Path = results.GetString(9)
                End If
                If results.IsDBNull(10) = False Then
                    template.Section = results.GetString(10)
                End If
                template.RunOptions = results.GetInt16(11)
                template.FilterOptions = results.GetInt16(12)
                template.SiteCode = results.GetInt32(13)
                template.TestDuration = results.GetInt32(14)
            End If
            results.Close()
        Catch ex As Exception
            If Not IsNothing(results) Then
                results.Close()
            End If
        End Try
        Return template
    End Function
    ''' <summary>
    ''' RunOption follows the same rule as ListTemplates: above 1 returns all tests, otherwise only
    ''' tests whose template has that RunOptions value. Newest TestDate comes first.
    ''' </summary>
    Public Function ListTests(ByVal RunOption As Integer) As ArrayList
        Dim Tests As New ArrayList
        Dim results As OleDbDataReader = Nothing
        Dim SQLString As String

        If RunOption > 1 Then
            ' Templates.RunOptions follows Tests.* in the select list, so ordinal 5 holds it only
            ' while the Tests table has exactly five columns.
            SQLString = "SELECT Tests.*, Templates.RunOptions" & _
                " FROM Tests, Templates" & _
                " WHERE Templates.ID= Tests.TemplateID" & _
                " ORDER BY TestDate Desc"
        Else
            SQLString = "SELECT Tests.*, Templates.RunOptions" & _
                " FROM Tests, Templates" & _
                " WHERE Templates.ID= Tests.TemplateID" & _
                " AND Templates.RunOptions = " & RunOption.ToString & _
                " ORDER BY TestDate Desc"
        End If

        Try
            results = RetrieveList(SQLString)
            While results.Read
                Dim test As New EMTests
                test.ID = results.GetInt32(0)
                test.TemplateID = results.GetInt32(1)
                test.TestDate = results.GetDateTime(2)
                If results.IsDBNull(3) = False Then
                    test.Name = results.GetString(3)
                End If
                If results.IsDBNull(4) = False Then
                    test.Notes = results.GetString(4)
                End If
                test.RunOptions = results.GetInt16(5)
                Tests.Add(test)
            End While
            results.Close()
        Catch ex As Exception
        End Try
        ' Reached on success and on failure alike, so the reader is closed even when the catch
        ' swallowed an error.
        If Not IsNothing(results) Then
            results.Close()
        End If
        Return Tests
    End Function

    ''' <summary>
    ''' Returns Nothing when no test has this ID or its template row is missing, since the join
    ''' needs both. A failure partway through the mapping returns a partly filled test.
    ''' </summary>
    Public Function GetTest(ByVal ID As Integer) As EMTests
        Dim results As OleDbDataReader = Nothing
        Dim SQLString As String
        Dim test As EMTests = Nothing

        SQLString = "SELECT Tests.*, Templates.RunOptions" & _
            " FROM Tests, Templates" & _
            " WHERE Templates.ID= Tests.TemplateID" & _
            " AND Tests.ID = " & ID.ToString

        Try
            results = RetrieveList(SQLString)
            If results.Read Then
                test = New EMTests
                test.ID = results.GetInt32(0)
                test.TemplateID = results.GetInt32(1)
                test.TestDate = results.GetDateTime(2)
                If results.IsDBNull(3) = False Then
                    test.Name = results.GetString(3)
                End If
                If results.IsDBNull(4) = False Then
                    test.Notes = results.GetString(4)
                End If
                test.RunOptions = results.GetInt16(5)
            End If
            results.Close()
        Catch ex As Exception
            If Not IsNothing(results) Then
                results.Close()
            End If
        End Try
        Return test
    End Function

    ''' <summary>
    ''' Lists the records of one test in ID order. Ordinal 12 is skipped, and Level and SiteCode at
    ''' 14 and 15 are read without null checks; a read failure returns the records collected so far.
    ''' </summary>
    Public Function ListResults(ByVal ID As Integer) As ArrayList
        Dim Records As New ArrayList
        Dim results As OleDbDataReader = Nothing
        Dim SQLString As String

        SQLString = "SELECT * FROM Records" & _
            " WHERE TestID = " & ID.ToString & _
            " ORDER BY ID"
        Dim record As EMRecords
        Try
            results = RetrieveList(SQLString)
            While results.Read
                record = New EMRecords

                record.ID = results.GetInt32(0)
                record.TestID = results.GetInt32(1)
                If results.IsDBNull(2) = False Then
                    record.Source = results.GetString(2)
                End If
                If results.IsDBNull(3) = False Then
                    record.IP = results.GetString(3)
                End If
                If results.IsDBNull(4) = False Then
                    record.PanelID = results.GetInt32(4)
                End If
                If results.IsDBNull(5) = False Then
                    record.DaliLoop = results.GetString(5)
                End If
                If results.IsDBNull(6) = False Then
                    record.Code = results.GetString(6)
                End If
                If results.IsDBNull(7) = False Then
                    record.DeviceType = results.GetString(7)
                End If
                If results.IsDBNull(8) = False Then
                    record.Description = results.GetString(8)
                End If
                If results.IsDBNull(9) = False Then
                    record.Location = results.GetString(9)
                End If
                If results.IsDBNull(10) = False Then
                    record.Status = results.GetString(10)
                End If
                If results.IsDBNull(11) = False Then
                    record.StatusTime = results.GetString(11)
                End If
                If results.IsDBNull(13) = False Then
                    record.Result = results.GetString(13)
                End If
                record.Level = results.GetInt32(14)
                record.SiteCode = results.GetInt32(15)
                If results.IsDBNull(16) = False Then
                    record.DB = results.GetString(16)
                End If

                Records.Add(record)
            End While
            results.Close()
        Catch ex As Exception
        End Try
        If Not IsNothing(results) Then
            results.Close()
        End If

        Return Records
    End Function
End Class
