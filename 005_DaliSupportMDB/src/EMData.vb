''' <summary>
''' A row of Templates in StatusReports.mdb: which network files, controllers and devices a test
''' covers. Section is the Selection column.
''' </summary>
Public Class EMTemplates
    Public ID As Int32
    Public Name As String
    Public Description As String
    Public Filter1 As String
    Public Filter2 As String
    Public Filter3 As String
    Public Level As Byte
    Public StartID As Byte
    Public EndID As Byte
    Public Path As String
    Public Section As String
    Public RunOptions As Short
    Public FilterOptions As Short
    Public SiteCode As Int32
    Public TestDuration As Int32

    ''' <summary>
    ''' Drops the quotes that would end the SQL text that Name, Description and the filters are
    ''' written into, so calling it again changes nothing.
    ''' </summary>
    Public Sub CleanReservedCharacters()
        Name = Replace(Name, "'", "")
        Description = Replace(Description, "'", "")
        Filter1 = Replace(Filter1, "'", "")
        Filter2 = Replace(Filter2, "'", "")
        Filter3 = Replace(Filter3, "'", "")
    End Sub
End Class

''' <summary>
''' A row of Tests, with the RunOptions of its template or its TestType.
''' </summary>
Public Class EMTests
    Public ID As Int32
    Public TemplateID As Int32
    Public TestDate As DateTime
    Public Name As String
    Public Notes As String
    Public RunOptions As Short
End Class

''' <summary>
''' A row of Records: one device's result in a test.
''' </summary>
Public Class EMRecords
    Public ID As Int32
    Public TestID As Int32
    Public Source As String
    Public IP As String
    Public PanelID As Int32
    Public DaliLoop As String
    Public Code As String
    Public DeviceType As String
    Public Description As String
    Public Location As String
    Public Status As String
    Public StatusTime As String
    Public Result As String
    Public Level As Int32
    Public SiteCode As Int32
    Public DB As String
End Class
