''' <summary>
''' Stores conn in the shared Connection, then runs the inherited commonGet with 13 and 2.
''' </summary>
Public Class IncomeSchedule107050
    Inherits SbNdsdsCommon

    Public Shared Sub setData(ByVal conn As ADODB.Connection, ByVal shtName As String, ByVal tableName As String)
        Connection = conn
        commonGet(shtName, tableName, 13, 2)
    End Sub
End Class
