''' <summary>
''' Stores conn in the shared Connection, then calls the inherited commonGet with the sheet, the
''' table, 8 and 2.
''' </summary>
Public Class SectionLoader105091
    Inherits SbNdsdsCommon
    Public Shared Sub setData(ByVal conn As ADODB.Connection, ByVal shtName As String, ByVal tableName As String)
        Connection = conn
        commonGet(shtName, tableName, 8, 2)
    End Sub
End Class
