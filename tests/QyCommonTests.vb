Public Class QyCommonTests
    ' calc returns True when the formula does NOT hold.
    <Fact>
    Public Sub CalcChecksSumsAndRanges()
        Dim lst As Array = New String() {"", "10", "20", "4", "1", "26"}
        Assert.False(QY_common.calc(lst, "5=1+2-3"))
        Assert.True(QY_common.calc(lst, "4=1+2-3"))
        lst = New String() {"", "10", "20", "4", "34"}
        Assert.False(QY_common.calc(lst, "4=1:3"))
        Assert.True(QY_common.calc(lst, "4=1:2"))
    End Sub
End Class
