''' <summary>
''' Stores conn in the shared Connection, then calls the inherited commonGet with the sheet, the
''' table, 20 and 2.
''' </summary>
Public Class SectionLoader107014
    Inherits SbNdsdsCommon
    Public Shared Sub setData(ByVal conn As ADODB.Connection, ByVal shtName As String, ByVal tableName As String)
        Connection = conn
        commonGet(shtName, tableName, 20, 2)
    End Sub
End Class
