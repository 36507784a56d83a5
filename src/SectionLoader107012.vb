''' <summary>
''' Sets Connection, then loads fields 2 to 11 through TotalAwareRowLoader.commonGet; its setData
''' shadows that class's setData.
''' </summary>
Public Class SectionLoader107012
    Inherits TotalAwareRowLoader
    Public Shared Shadows Sub setData(ByVal conn As ADODB.Connection, ByVal shtName As String, ByVal tableName As String)
        Connection = conn
        commonGet(shtName, tableName, 11)
    End Sub
End Class
