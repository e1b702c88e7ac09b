Imports System.Diagnostics
Imports System.IO

' Makes .mdb files from the schemas and reads them back with the sqlite3 command, as the README does.
Public Module Sqlite3
    Public Function Make(ByVal schema As String) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".mdb")
        Run(file, ".read '" + Path.Combine(AppDomain.CurrentDomain.BaseDirectory, schema) + "'")
        Return file
    End Function

    Public Function Run(ByVal file As String, ByVal command As String) As String
        Dim info As New ProcessStartInfo("sqlite3", file + " """ + command + """")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Using sqlite As Process = Process.Start(info)
            Dim output As String = sqlite.StandardOutput.ReadToEnd().TrimEnd(ControlChars.Lf)
            sqlite.WaitForExit()
            Return output
        End Using
    End Function
End Module
