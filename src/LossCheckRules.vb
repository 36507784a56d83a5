''' <summary>
''' Passes EvaluateFormula eight equation strings with argument 1. All but the last expand terms
''' reached from 1, and the string for 15 mixes added and subtracted terms.
''' </summary>
Public Class LossCheckRules
    Inherits SbNdsdsCommon
    Public Shared Sub checkData()
        EvaluateFormula("1=2+15+25+31+32", 1)
        EvaluateFormula("2=3+11", 1)
        EvaluateFormula("3=4+5+6+7+8+9+10", 1)
        EvaluateFormula("11=12+13+14", 1)
        EvaluateFormula("15=16+17-18+19-20+21+22-23+24", 1)
        EvaluateFormula("25=26+30", 1)
        EvaluateFormula("26=27+28+29", 1)
        EvaluateFormula("33=34+35+36+37+38+39+40", 1)
    End Sub
End Class
