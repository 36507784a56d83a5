''' <summary>
''' Passes EvaluateFormula five equation strings, each setting one number against a sum of the
''' numbers after it, with second argument 1.
''' </summary>
Public Class AdjustCheckRules
    Inherits SbNdsdsCommon
    Public Shared Sub checkData()
        EvaluateFormula("1=2+3+4+5+6+7", 1)
        EvaluateFormula("7=8+9", 1)
        EvaluateFormula("10=11+12+13+14+15+16+17", 1)
        EvaluateFormula("18=19+20+21+22+23", 1)
        EvaluateFormula("24=25+26+27+28", 1)
    End Sub
End Class
