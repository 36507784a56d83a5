''' <summary>
''' Reuses DeductionSchedule108000.commonGet but reads value columns 2 through 18 instead of 19.
''' </summary>
Public Class DeductionSchedule108010
    Inherits incomeTaxClient.DeductionSchedule108000
    Public Shared Shadows Sub setData(ByVal conn As ADODB.Connection, ByVal shtName As String, ByVal tableName As String)
        Connection = conn
        commonGet(shtName, tableName, 18, 2)
    End Sub
End Class
