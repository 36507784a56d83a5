Imports NPOI.SS.UserModel
Imports NPOI.SS.Util


''' <summary>
''' QY_CWBB (importCWBB), QY_SDSA_MONTHQUARTER_2015 (importSDS_MONTHQUARTER_A) and QY_FCS (importFCS), each
''' on a workbook made from its shipped template.
''' </summary>
Public Class EnterpriseCheckersTests
    ''' <summary>
    ''' These are the five statement templates, indexed by the importCWBB.typeIdx that the theory
    ''' passes.
    ''' </summary>
    Private Shared ReadOnly CwbbFile As String() = {"SB_BXYCWBB", "SB_FBXCWBB", "SB_SYDWCWBB", "SB_XZZCWBB", "SB_YHCWBB"}

    ''' <summary>
    ''' Puts values (Nothing skips a cell) into line n of a sheet: after its 行次 cell, or from column C
    ''' when 行次 is column A.
    ''' </summary>
    Private Shared Sub Fill(wb As IWorkbook, sheet As String, n As Integer, ParamArray v() As Object)
        Dim sh = wb.GetSheet(sheet)
        ' These are the line-number columns: any of columns A to F that has a 行次 cell in the first
        ' 12 rows.
        Dim cols = Enumerable.Range(0, 6).Where(Function(c) Enumerable.Range(0, 12).Any(
            Function(r) sh.GetRow(r)?.GetCell(c)?.ToString() = "行次")).ToList()
        For r = 0 To sh.LastRowNum
            For Each c In cols
                Dim cell = sh.GetRow(r)?.GetCell(c)
                ' The first numeric cell equal to n in a line-number column marks the row, and the
                ' search stops there. A line that is not found throws.
                If cell IsNot Nothing AndAlso cell.CellType = CellType.Numeric AndAlso cell.NumericCellValue = n Then
                    For i = 0 To v.Length - 1
                        If v(i) IsNot Nothing Then Xls.Put(wb, sheet, New CellReference(r, If(c = 0, 2, c + 1) + i).FormatAsString(), v(i))
                    Next
                    Return
                End If
            Next
        Next
        Throw New ArgumentException(sheet & " has no line " & n)
    End Sub

    Private Shared Function Run(imp As importFile, wb As IWorkbook, name As String) As String()
        ' The workbook is saved under the template's name in a temp folder and run through the
        ' checker, and its messages come back as strings.
        Return IncomeTaxBTests.Check(imp, Xls.Save(wb, Xls.TempDir(), name)).Cast(Of String).ToArray()
    End Function

    Private Shared Function Table(code As String) As Collection
        ' QY_data.cwbb holds one ArrayList per table: item 0 is the table code and item 1 is a
        ' Collection of rows. Single throws if the code is missing or repeated.
        Return QY_data.cwbb.Cast(Of ArrayList).Single(Function(e) code = CStr(e(0)))(1)
    End Function

    Private Shared Function Row(code As String, key As String) As String()
        ' Rows are keyed by their line number as text, and each row begins with that number
        ' followed by the line's values.
        Return Table(code)(key)
    End Function

    ' Blank templates pass every statement total; only importCWBB's own rules fire (费用 all 0, 实收资本 0).
    <Theory>
    <InlineData(0, "SB_BXQYFBZXJLLB SB_BXYLRB SB_BXYZCFZB", "")>
    <InlineData(1, "SB_LRB SB_XJLLB SB_ZCFZB", "利润表10至11行的【营业费用、管理费用、财务费用】的本月数不能同时为零|资产负债表34行的【实收资本（或股本）】的期末数不能为零")>
    <InlineData(2, "SB_SSMBQYDWSRZCB SB_SSMBQYDWZCFZB", "")>
    <InlineData(3, "SB_SSGSLRB SB_SSGSXJLLB SB_SSGSZCFZB SB_SYZQYB", "利润表8至10行的【销售费用、管理费用、财务费用】本期金额不能同时为零|资产负债表30行的【实收资本（或股本）】的期末余额不能为零")>
    <InlineData(4, "SB_YHYLRB SB_YHZCFZB", "")>
    Public Sub BlankStatementsGiveTheirTablesAndImportCwbbRules(idx As Integer, codes As String, msgs As String)
        Dim errs = Run(New importCWBB With {.typeIdx = idx}, Xls.Book(CwbbFile(idx)), CwbbFile(idx))
        ' The tables must come out in exactly this order.
        Assert.Equal(codes.Split(" "c), QY_data.cwbb.Cast(Of ArrayList).Select(Function(e) CStr(e(0))))
        ' RemoveEmptyEntries turns an empty msgs into no expected messages.
        Assert.Equal(msgs.Split({"|"c}, StringSplitOptions.RemoveEmptyEntries), errs)
    End Sub

    <Fact>
    Public Sub OldStandardStatementsWithGoodFiguresGiveTheirRows()
        Dim wb = Xls.Book("SB_FBXCWBB")
        ' Each triple is a line, its monthly amount and its cumulative amount, which is 12 times
        ' the monthly. The monthly figures add up: 350 = 1000 − 600 − 50, 180 = 350 − 50 − 100 −
        ' 20, 45 is a quarter of 180, and 135 = 180 − 45.
        For Each l In {({1, 1000, 12000}), ({4, 600, 7200}), ({5, 50, 600}), ({10, 350, 4200}), ({14, 50, 600}),
                       ({15, 100, 1200}), ({16, 20, 240}), ({18, 180, 2160}), ({27, 180, 2160}), ({28, 45, 540}), ({30, 135, 1620})}
            Fill(wb, "利润表", l(0), l(1), l(2))
        Next
        For Each n In {1, 9, 21, 56}
            Fill(wb, "现金流量表", n, 1000)
        Next
        For Each n In {1, 31, 67, 115, 117, 122, 135}
            Fill(wb, "资产负债表", n, 400, 500)
        Next
        Assert.Empty(Run(New importCWBB With {.typeIdx = 1}, wb, "SB_FBXCWBB"))
        Assert.Equal({"14", "50", "600"}, Row("SB_LRB", "14"))
        ' Cash-flow rows carry one value after the line number.
        Assert.Equal({"56", "1000"}, Row("SB_XJLLB", "56"))
        ' Both halves of the balance sheet in one Collection: 年初数, 期末数.
        Assert.Equal({"1", "400", "500"}, Row("SB_ZCFZB", "1"))
        Assert.Equal({"115", "400", "500"}, Row("SB_ZCFZB", "115"))
    End Sub

    <Fact>
    Public Sub NewStandardStatementsWithBrokenTotalsGiveTheirMessages()
        Dim wb = Xls.Book("SB_XZZCWBB")
        For Each l In {({1, 1000.0}), ({2, 600.0}), ({4, 50.0}), ({5, 100.0}), ({6, 20.0}), ({11, 230.0}), ({15, 230.0}), ({16, 57.5}), ({17, 170.0})}
            Fill(wb, "利润表", CInt(l(0)), l(1))
        Next
        For Each l In {({2, 500}), ({13, 500}), ({33, 500}), ({59, 400}), ({64, 400}), ({65, 400})}
            Fill(wb, "资产负债表", l(0), l(1))
        Next
        Assert.Equal({"利润表: 17行本期金额计算错误", "资产负债表: 33行期末余额计算错误"}, Run(New importCWBB With {.typeIdx = 3}, wb, "SB_XZZCWBB"))
        Assert.Equal({"59", "400", "0"}, Row("SB_SSGSZCFZB", "59"))
    End Sub

    ' Lines 2-24 本期/累计: 实际利润额 400, 应纳 100, 已预缴 200 (累计), 上年 1200 → 本月 100.
    Private Shared Function IncomeTaxA(l17 As Double) As IWorkbook
        Dim wb = Xls.Book("SB_QYSDSYJNS_2015")
        For Each l In {({2, 1000, 3000}), ({3, 600, 1800}), ({4, 400, 1200}), ({9, 400, 1200}), ({11, 100, 300}), ({13, 0, 200}),
                       ({15, 100, 100}), ({17, l17, 100}), ({19, 1200, 0}), ({20, 100, 0}), ({22, 25, 0}), ({24, 25, 0})}
            Fill(wb, "月季度", CInt(l(0)), l(1), l(2))
        Next
        Return wb
    End Function

    <Fact>
    Public Sub IncomeTaxAWithGoodFiguresGivesItsRows()
        ' isMonth is shared; the quarterly test below sets it back to True in its Finally block.
        QY_data.isMonth = True
        Assert.Empty(Run(New importSDS_MONTHQUARTER_A, IncomeTaxA(100), "SB_QYSDSYJNS_2015"))
        Assert.Equal(33, Table("SB_QYSDSYJNS_2015").Count)
        Assert.Equal({"9", "400", "1200"}, Row("SB_QYSDSYJNS_2015", "9"))
        Assert.Equal({"10", "0.25", "0.25"}, Row("SB_QYSDSYJNS_2015", "10"))
    End Sub

    <Fact>
    Public Sub IncomeTaxAWithBrokenLinesGivesItsMessages()
        QY_data.isMonth = False
        Try
            ' A quarter takes 1/4 of last year's 1200, so line 20 = 100 is wrong too.
            Assert.Equal({"企业所得税月季度: 17行本期金额计算错误", "企业所得税月季度: 20行本期金额计算错误"},
                         Run(New importSDS_MONTHQUARTER_A, IncomeTaxA(90), "SB_QYSDSYJNS_2015"))
        Finally
            QY_data.isMonth = True
        End Try
    End Sub

    ' 从价 line 1: (1000000 − 200000) × 0.7 × 0.012 / 12 = 560; 从租 line 7: 10000 × 0.12 = 1200; lines 6, 12 合计.
    Private Shared Function PropertyTax(g1 As Double) As IWorkbook
        Dim wb = Xls.Book("SB_FCSCZFWNS")
        Xls.Put(wb, "房产税纳税申报表", "B5", "人民路1号")
        Fill(wb, "房产税纳税申报表", 1, 1000000, 200000, 0.7, 0.012, g1, 0, 0, g1)
        Fill(wb, "房产税纳税申报表", 6, 1000000, 200000, Nothing, Nothing, 560, 0, 0, 560)
        Fill(wb, "房产税纳税申报表", 7, Nothing, 10000, Nothing, 0.12, 1200, 0, 0, 1200)
        Fill(wb, "房产税纳税申报表", 12, Nothing, 10000, Nothing, Nothing, 1200, 0, 0, 1200)
        Return wb
    End Function

    <Fact>
    Public Sub PropertyTaxWithGoodFiguresGivesItsRows()
        Assert.Empty(Run(New importFCS, PropertyTax(560), "SB_FCSCZFWNS"))
        Assert.Equal(12, Table("SB_FCSCZFWNS").Count)
        Assert.Equal({"1", "人民路1号", "1000000", "200000", "0.7", "0.012", "560", "0", "0", "560"}, Row("SB_FCSCZFWNS", "1"))
        Assert.Equal({"12", "合计", "0", "10000", "0", "0", "1200", "0", "0", "1200"}, Row("SB_FCSCZFWNS", "12"))
    End Sub

    <Fact>
    Public Sub PropertyTaxWithBrokenLineGivesItsMessages()
        Dim errs = Run(New importFCS, PropertyTax(600), "SB_FCSCZFWNS")
        ' Sheet row 5 (line 1) column G, and the 合计 on sheet row 10 no longer adds up.
        Assert.Equal({"房产税纳税申报表: 5行7列计算错误", "房产税纳税申报表: 10行7列计算错误", "房产税纳税申报表: 10行10列计算错误"}, errs)
    End Sub
End Class
