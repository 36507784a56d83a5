''' <summary>
''' Loads a sheet through the inherited commonGet with 3 and 3, then passes EvaluateFormula seven
''' equation strings, most of which carry one result into the next.
''' </summary>
Public Class TaxSummaryLoader
    Inherits SbNdsdsCommon
    Public Shared Sub setData(ByVal conn As ADODB.Connection, ByVal shtName As String, ByVal tableName As String)
        Connection = conn
        commonGet(shtName, tableName, 3, 3)
        ' checkData runs only after commonGet returns, so a failed load skips the checks.
        checkData()
    End Sub
    Public Shared Sub checkData()
        EvaluateFormula("10=1-2-3-4-5-6-7+8+9", 1)
        EvaluateFormula("13=10+11-12", 1)
        EvaluateFormula("19=13-14+15-16-17+18", 1)
        EvaluateFormula("23=19-20-21-22", 1)
        EvaluateFormula("28=25-26-27", 1)
        EvaluateFormula("31=28+29-30", 1)
        EvaluateFormula("33=31-32", 1)
    End Sub


End Class
