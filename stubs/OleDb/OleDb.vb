' Stand-in for System.Data.OleDb: Mono's throws NotImplementedException and the Jet engine can't
' be had here. The .mdb file named by "Data Source=" is a SQLite database; the calls hand on to
' Mono.Data.Sqlite, after the Jet SQL that SQLite rejects is translated. Only the members that the
' suite calls are here. A project that links this file uses these types instead of System.Data's.
Imports System.Collections.Generic
Imports System.Data.Common
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbException
        Inherits Exception

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class OleDbConnection
        Friend ReadOnly Sqlite As SqliteConnection
        Private ReadOnly FileName As String

        Public Sub New(ByVal connectionString As String)
            Dim builder As New DbConnectionStringBuilder()
            builder.ConnectionString = connectionString
            FileName = CStr(builder("Data Source")).Replace("\"c, Path.DirectorySeparatorChar)
            Sqlite = New SqliteConnection("Data Source=" + FileName)
        End Sub

        ' Jet refuses a file that isn't there, where SQLite would make an empty one.
        Public Sub Open()
            If Not File.Exists(FileName) Then
                Throw New OleDbException("Could not find file '" + FileName + "'.", Nothing)
            End If
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub

        Public Sub Dispose()
            Sqlite.Dispose()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New List(Of Object)

        ' OLE DB binds the ? markers by position, so the name is not used.
        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Values.Add(value)
        End Sub
    End Class

    Public Class OleDbCommand
        Private ReadOnly Text As String
        Private ReadOnly Connection As OleDbConnection
        Private Command As SqliteCommand
        Public ReadOnly Parameters As New OleDbParameterCollection()

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            Text = cmdText
            Me.Connection = connection
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Try
                Return New OleDbDataReader(Prepare().ExecuteReader())
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                Return Prepare().ExecuteNonQuery()
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Sub Dispose()
            If Command IsNot Nothing Then Command.Dispose()
        End Sub

        Private Function Prepare() As SqliteCommand
            Command = New SqliteCommand(JetToSqlite(Text), Connection.Sqlite)
            For Each value As Object In Parameters.Values
                Command.Parameters.Add(New SqliteParameter() With {.Value = value})
            Next
            Return Command
        End Function

        ' Rewrites the Jet SQL that SQLite rejects; quoted text is left as it is. Jet stores True
        ' as -1, and its date literals are #MM-dd-yyyy HH:mm:ss#.
        Friend Shared Function JetToSqlite(ByVal sql As String) As String
            Dim ignore As RegexOptions = RegexOptions.IgnoreCase
            Dim limit As String = String.Empty
            Dim top As Match = Regex.Match(sql, "^\s*SELECT\s+TOP\s+(\d+)\s", ignore)
            If top.Success Then
                sql = "SELECT " + sql.Substring(top.Length)
                limit = " LIMIT " + top.Groups(1).Value
            End If
            Dim update As Match = Regex.Match(sql, "^\s*UPDATE\s+(\w+)\s", ignore)
            Dim result As New StringBuilder()
            For Each part As Match In Regex.Matches(sql, "'[^']*'?|[^']+")
                Dim piece As String = part.Value
                If Not piece.StartsWith("'") Then
                    piece = Regex.Replace(piece, "\bDELETE\s+\*\s+FROM\b", "DELETE FROM", ignore)
                    piece = Regex.Replace(piece, "#(\d\d)-(\d\d)-(\d{4}) (\d\d:\d\d:\d\d)#", "'$3-$1-$2 $4'")
                    piece = Regex.Replace(piece, "\bTRUE\b", "-1", ignore)
                    piece = Regex.Replace(piece, "\bFALSE\b", "0", ignore)
                    ' SQLite takes no table name before the columns of UPDATE ... SET.
                    If update.Success Then piece = Regex.Replace(piece, "\b" + update.Groups(1).Value + "\.", "", ignore)
                End If
                result.Append(piece)
            Next
            Return result.ToString() + limit
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Reader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            Me.Reader = reader
        End Sub

        Public ReadOnly Property HasRows() As Boolean
            Get
                Return Reader.HasRows
            End Get
        End Property

        Public Function Read() As Boolean
            Return Reader.Read()
        End Function

        Public Sub Close()
            Reader.Close()
        End Sub

        Public Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return Reader.IsDBNull(ordinal)
        End Function

        Public Function GetInt16(ByVal ordinal As Integer) As Short
            Return Reader.GetInt16(ordinal)
        End Function

        Public Function GetInt32(ByVal ordinal As Integer) As Integer
            Return Reader.GetInt32(ordinal)
        End Function

        Public Function GetByte(ByVal ordinal As Integer) As Byte
            Return Reader.GetByte(ordinal)
        End Function

        Public Function GetString(ByVal ordinal As Integer) As String
            Return Reader.GetString(ordinal)
        End Function

        Public Function GetDateTime(ByVal ordinal As Integer) As DateTime
            Return Reader.GetDateTime(ordinal)
        End Function
    End Class

End Namespace
