''' <summary>
''' Passes EvaluateFormula eight equation strings with argument 1. They nest, since terms 2, 18 and
''' 27 of the first string are expanded by later strings.
''' </summary>
Public Class ExpenseCheckRules
    Inherits SbNdsdsCommon
    Public Shared Sub checkData()
        EvaluateFormula("1=2+18+27+32+33+34", 1)
        EvaluateFormula("2=3+10", 1)
        EvaluateFormula("3=4+5+6+7+8+9", 1)
        EvaluateFormula("10=11+12+13+14+15+16+17", 1)
        EvaluateFormula("18=19+26", 1)
        EvaluateFormula("19=20+21+22+23+24+25", 1)
        EvaluateFormula("27=28-30-31", 1)
        EvaluateFormula("35=36+37+38+39+40+41+42", 1)
    End Sub
End Class
