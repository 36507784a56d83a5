''' <summary>
''' Passes EvaluateFormula four equation strings with argument 1; terms 2 and 9 of the first string
''' are expanded by the next two.
''' </summary>
Public Class ProfitCheckRules
    Inherits SbNdsdsCommon
    Public Shared Sub checkData()
        EvaluateFormula("1=2+9", 1)
        EvaluateFormula("2=3+5+6+7+8", 1)
        EvaluateFormula("9=10+12+13+14+15", 1)
        EvaluateFormula("16=17+18+19+20+21+22+23+24+25+26", 1)
    End Sub
End Class
