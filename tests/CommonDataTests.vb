''' <summary>
''' Exercises CommonData's shared helpers: the identity-number check, the wage bracket rates and
''' quick deductions, the labour-remuneration rates chosen by an item code, the period check and
''' clearInit. Every value read and written here is shared CommonData state. The period test
''' therefore relies on SSSQ_Q as its own earlier successful call left it. The clearInit test
''' empties fwjryLst at the end so that later tests do not see its added entry.
''' </summary>
Public Class CommonDataTests
    <Fact>
    Public Sub IsIdChecksDigitAndBirthDate()
        Assert.True(CommonData.isID("11010519491231002X"))
        Assert.True(CommonData.isID("110105491231002"))           '15位
        Assert.False(CommonData.isID("110105194912310021"))       '校验码错
        Assert.False(CommonData.isID("110105194913310021"))       '校验码对，月份13
        Assert.False(CommonData.isID("11010519491231002"))
    End Sub

    <Fact>
    Public Sub WageTableAtBracketEdges()
        Assert.Equal(0.0, CommonData.getTaxRat(0))
        ' A bracket's top is inclusive. 1500 still takes 3% with no deduction, while 1500.01 moves
        ' to 10% less 105. getSSKCS takes the amount as a string as well as a number.
        Assert.Equal(0.03, CommonData.getTaxRat(1500))
        Assert.Equal(0.0, CommonData.getSSKCS(1500))
        Assert.Equal(0.1, CommonData.getTaxRat(1500.01))
        Assert.Equal(105.0, CommonData.getSSKCS("1500.01"))
        Assert.Equal(0.25, CommonData.getTaxRat(35000))
        Assert.Equal(1005.0, CommonData.getSSKCS(35000))
        ' 80000 is the last amount at 35%, and anything above it falls in the 45% band with a
        ' 13505 deduction.
        Assert.Equal(0.35, CommonData.getTaxRat(80000))
        Assert.Equal(0.45, CommonData.getTaxRat(80000.01))
        Assert.Equal(13505.0, CommonData.getSSKCS(80000.01))
    End Sub

    <Fact>
    Public Sub LabourRemunerationTable()
        ' For code 0400 each band's top is inclusive: 20000 is 20% with no deduction, 20000.01 up
        ' to 50000 is 30% less 2000, and above 50000 it is 40% less 7000. At the amounts shown,
        ' codes 0800 and 0100 give other rates.
        Assert.Equal(0.2, CommonData.getWjTaxRate("0400", 20000))
        Assert.Equal(0.0, CommonData.getWjSSKCS("0400", 20000))
        Assert.Equal(0.3, CommonData.getWjTaxRate("0400", "20000.01"))
        Assert.Equal(2000.0, CommonData.getWjSSKCS("0400", 50000))
        Assert.Equal(0.4, CommonData.getWjTaxRate("0400", 50000.01))
        Assert.Equal(7000.0, CommonData.getWjSSKCS("0400", 50000.01))
        Assert.Equal(0.2, CommonData.getWjTaxRate("0800", 100000))
        Assert.Equal(0.1, CommonData.getWjTaxRate("0100", 3000))
    End Sub

    <Fact>
    Public Sub ValidateSssqGoodAndBadPeriod()
        Assert.True(CommonData.validateSSSQ(#1/1/2015#, #1/31/2015#))
        Assert.Equal("2015-01-01", CommonData.SSSQ_Q)
        Assert.Equal("2015-01-31", CommonData.SSSQ_Z)
        Dim ok As Boolean = True
        ' The bad start date is reported through exactly this one message, which Ui.Run collects,
        ' and the call returns False.
        Assert.Equal({"所属时期填写不正确！"}, Ui.Run(Sub() ok = CommonData.validateSSSQ(#1/2/2015#, #1/31/2015#)))
        Assert.False(ok)
        ' A rejected period leaves SSSQ_Q as the earlier successful call set it.
        Assert.Equal("2015-01-01", CommonData.SSSQ_Q)
    End Sub

    <Fact>
    Public Sub ClearInitKeepsTaxpayerAndEntryLists()
        CommonData.nsrmc = "测试有限公司"
        Dim lst = CommonData.fwjryLst
        lst.Add(New GsfwjInfo())
        CommonData.errMsg.Add("x") : CommonData.hasErr = True
        CommonData._staffs.Add(New Collection, "k") : CommonData.bgZjhm.Add("1", "1")
        CommonData.zgZjlen = 2 : CommonData.srZjlen = 2 : CommonData.bgZjlens = 2 : CommonData.str = {"a"}
        CommonData.clearInit()
        Assert.Equal("测试有限公司", CommonData.nsrmc)
        ' clearInit keeps the same fwjryLst instance and its entry, while it empties the errors,
        ' the staff collections, the three lengths and str.
        Assert.Same(lst, CommonData.fwjryLst)
        Assert.Equal(1, CommonData.fwjryLst.Count)
        Assert.Empty(CommonData.errMsg)
        Assert.False(CommonData.hasErr)
        Assert.Equal(0, CommonData._staffs.Count + CommonData.bgZjhm.Count + CommonData.zgZjlen + CommonData.srZjlen + CommonData.bgZjlens)
        Assert.Empty(CommonData.str)
        ' fwjryLst is shared static state, so the entry added above is removed for the tests that
        ' follow.
        lst.Clear()
    End Sub
End Class
