Option Explicit On
Imports System.Data.OleDb
Imports System.Data.SqlClient

Public Class SpySupport
    ' * Module level variables and constants.
    Protected Const SQL_CONNECTION_STRING As String = "Server=localhost;DataBase=CeOS;Integrated Security=SSPI;Connect Timeout=5"
    Protected Const MSDE_CONNECTION_STRING As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\Program Files\Monitor Software\sssa.mdb;User Id=admin;Password=;"

    Private ConnectionString As String = MSDE_CONNECTION_STRING
    Private HasConnected As Boolean = False
    Private cnSQL As OleDbConnection

    '
    ' Purpose:      Opens a connection to the database.
    ' Inputs:       None
    '
    Public Sub Open()

    End Sub
    Public Sub Open(ByVal dbname As String)
        Try
            Dim MdbConnectionString As String
            MdbConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + dbname + ";User Id=admin;Password=;"
            cnSQL = New OleDbConnection(MdbConnectionString)
            ' An open failure, such as a missing file, is thrown to the caller.
            cnSQL.Open()

        Catch ex As Exception
            Throw
        End Try
    End Sub

    '
    ' Purpose:      Closes the connection to the database.
    ' Inputs:       None
    '
    Public Sub Close()
        Try
            ' Closing before any Open fails on Nothing and is ignored.
            cnSQL.Close()
            cnSQL.Dispose()
        Catch ex As Exception

        End Try
    End Sub


    '
    ' Purpose:      Retrieves the results of a query.
    ' Inputs:       strSQL       - The query to execute.
    ' Outputs:      The data reader for the query, or Nothing on failure.
    '
    Private Function RetrieveList(ByVal strSQL As String) As OleDbDataReader
        Dim dataCommand As OleDbCommand

        Try
            dataCommand = New OleDbCommand(strSQL, cnSQL)
            ' The caller owns the returned reader and must close it. The connection stays open.
            Return dataCommand.ExecuteReader()
        Catch e As System.Data.OleDb.OleDbException

        Catch ex As Exception

        End Try
        Return Nothing
    End Function

    '
    ' Purpose:      Executer an SQL command not requiring results.
    ' Inputs:       String       - The command to execute.
    '
    Public Sub ExecuteSql(ByVal strSQL As String)
        Dim dataCommand As OleDbCommand

        Try
            dataCommand = New OleDbCommand(strSQL, cnSQL)
            dataCommand.ExecuteNonQuery()
            dataCommand.Dispose()
        Catch e As System.Data.OleDb.OleDbException
            Throw
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub InsertTrace(ByVal Day As Integer, ByVal Month As Integer, ByVal Year As Integer, ByVal Hour As Integer, ByVal Min As Integer, ByVal Sec As Integer, ByVal PanelID As Integer, ByVal TransID As Integer, ByVal TraceType As Integer, ByVal P1 As Integer, ByVal P2 As Integer, ByVal P3 As Integer, ByVal P4 As Integer, ByVal P5 As Integer, ByVal P6 As Integer, ByVal P7 As Integer, ByVal Note As String)

        Try
            ' A Nothing note throws here, so no row is written. An empty note is stored as a single
            ' space instead.
            If (Note.Length < 1) Then
                Note = " "
            End If
            Dim dateStamp As String
            ' Jet date literal with the month before the day, each part zero-padded, e.g.
            ' #MM-dd-yyyy HH:mm:ss#.
            dateStamp = "#" + Month.ToString("00") + "-" + Day.ToString("00") + "-" + Year.ToString("0000") + " " + Hour.ToString("00") + ":" + Min.ToString("00") + ":" + Sec.ToString("00") + "#"

            Dim SqlString As String = "INSERT INTO TraceData (DateStamp,PanelID,TransactionID,TraceType,Param1,Param2,Param3,Param4,Param5,Param6,Param7,[Notes]) VALUES (" + dateStamp + ", "
            SqlString = SqlString + PanelID.ToString + "," + TransID.ToString + "," + TraceType.ToString + ", "
            ' The note is the only value passed as a parameter. OLE DB binds the ? marker by
            ' position, so the "@Notes" name does not matter, but there must stay exactly one
            ' marker.
            SqlString = SqlString + P1.ToString + ", " + P2.ToString + ", " + P3.ToString + ", " + P4.ToString + ", " + P5.ToString + ", " + P6.ToString + ", " + P7.ToString + ", ? )"
            Dim dataCommand As OleDbCommand = New OleDbCommand(SqlString, cnSQL)
            dataCommand.Parameters.AddWithValue("@Notes", Note)
            dataCommand.ExecuteNonQuery()
            dataCommand.Dispose()

        Catch ex As Exception
            Throw
        End Try

    End Sub

End Class
