''' <summary>The B-class enterprise income tax return (QY_SDSB_2015), annual and monthly.</summary>
Public Class IncomeTaxBTests
    Friend Const HY As String = "农业"

    ''' <summary>Lines 1-20 in F/G of rows 7-26, 行业 on row 30, used range through row 31.</summary>
    Friend Shared Function BReturn(sheet As String, lines As Double()) As String
        Dim wb = Xls.Book()
        Xls.Put(wb, sheet, "A1", "企业所得税月(季)度预缴纳税申报表(B类)", "D30", HY, "G31", "否")
        For i = 1 To 20
            Xls.Put(wb, sheet, "F" & (6 + i), i, "G" & (6 + i), lines(i))
        Next
        Return Xls.Save(wb, Xls.TempDir(), "SB_QYFB15B")
    End Function

    ' 1 收入 1000, 9 = 1000, 10 rate .1, 11 = 100, 15 rate .25, 16 = 25, 20 = 25.
    Friend Shared Function Good() As Double()
        Dim l(20) As Double
        l(1) = 1000 : l(9) = 1000 : l(10) = 0.1 : l(11) = 100 : l(15) = 0.25 : l(16) = 25 : l(20) = 25
        Return l
    End Function

    Friend Shared Function Check(imp As importFile, file As String) As ArrayList
        QY_data.errmsg = New ArrayList : QY_data.cwbb = New ArrayList
        imp.filepath = file
        imp.check()
        Return QY_data.errmsg
    End Function

    <Fact>
    Public Sub AnnualReturnGivesItsRows()
        Dim errs = Check(New importSDS_YEAR_B, BReturn("年度", Good()))
        Assert.Empty(errs)
        Dim entry As ArrayList = QY_data.cwbb(0)
        Assert.Equal("SB_QYFB15_ZBB", entry(0))
        Dim rows As Collection = entry(1)
        Assert.Equal("1000", rows("1")(1))
        Assert.Equal("25", rows("16")(1))
    End Sub

    <Fact>
    Public Sub WrongLineGivesItsMessage()
        Dim l = Good() : l(11) = 90
        Dim errs = Check(New importSDS_YEAR_B, BReturn("年度", l))
        Assert.Contains("企业所得税年度: 11行值计算错误", errs.Cast(Of String))
    End Sub
End Class
