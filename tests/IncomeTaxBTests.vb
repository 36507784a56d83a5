''' <summary>The B-class enterprise income tax return (QY_SDSB_2015), annual and monthly.</summary>
Public Class IncomeTaxBTests
    Friend Const HY As String = "农业"

    ''' <summary>The shipped template of the sheet with lines 1-20 in G7-G26 and 行业 in D30.</summary>
    Friend Shared Function BReturn(sheet As String, lines As Double()) As String
        Dim name = If(sheet = "年度", "SB_QYFB15B", "SB_HDZSQYSDS_2015")
        Dim wb = Xls.Book(name)
        Xls.Put(wb, sheet, "D30", HY)
        For i = 1 To 20
            Xls.Put(wb, sheet, "G" & (6 + i), lines(i))
        Next
        Return Xls.Save(wb, Xls.TempDir(), name)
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

    ''' <summary>Exports QY_data.cwbb as Form2 does and decodes the .dat (Base64, GBK): table code to its rows.</summary>
    Friend Shared Function Exported() As Dictionary(Of String, List(Of String))
        QY_common.validateSSSQ(#1/1/2015#, #12/31/2015#)
        QY_data.nsrsbh = "91110000TEST00009" : QY_data.nsrmc = "测试"
        Dim p = Path.Combine(Xls.TempDir(), "企业91110000TEST00009_201512.dat")
        FileExport.exportQyFile(p)
        Dim lines = Text.Encoding.GetEncoding("GBK").GetString(Convert.FromBase64String(File.ReadAllText(p))).Split(ChrW(10))
        Assert.Equal({"1.0", "91110000TEST00009" & vbTab & "测试", "2015-01-01" & vbTab & "2015-12-31"}, lines.Take(3))
        ' each table: its code, its rows, its code again; the md5 line ends the file
        Dim t As New Dictionary(Of String, List(Of String))
        Dim i = 3
        While i < lines.Length - 1
            Dim rows As New List(Of String)
            Dim j = i + 1
            While lines(j) <> lines(i)
                rows.Add(lines(j)) : j += 1
            End While
            t.Add(lines(i), rows)
            i = j + 1
        End While
        Return t
    End Function

    <Theory>
    <InlineData("年度", "SB_QYFB15_ZBB")>
    <InlineData("月季度", "SB_HDZSQYSDS_2015")>
    Public Sub ReturnIsCheckedAndExported(sheet As String, table As String)
        Dim imp As importFile = If(sheet = "年度", New importSDS_YEAR_B, New importSDS_MONTHQUARTER_B)
        Assert.Empty(Check(imp, BReturn(sheet, Good())))
        Dim rows = Exported()(table)
        Assert.Equal(26, rows.Count)
        Assert.Equal("1" & vbTab & "1000", rows(0))
        Assert.Equal("16" & vbTab & "25", rows(15))
        Assert.Equal("24" & vbTab & CommonData.cons.IndustryDetails(HY), rows(22))
    End Sub

    <Fact>
    Public Sub LineRulesGiveTheirMessages()
        Dim l = Good() : l(11) = 90
        Assert.Contains("企业所得税年度: 11行值计算错误", Check(New importSDS_YEAR_B, BReturn("年度", l)).Cast(Of String))
        ' 11 (by income) and 14 (by cost, 14 = 12 / (1 - 13) * 13) exclude each other
        l = Good() : l(12) = 900 : l(13) = 0.1 : l(14) = 100
        Assert.Equal({"年度:按收入总额核定和按成本核定只能填写一个."}, Check(New importSDS_YEAR_B, BReturn("年度", l)).Cast(Of String))
        ' 20 = 16 - 17 - 19
        l = Good() : l(19) = 5 : l(20) = 20
        Assert.Empty(Check(New importSDS_YEAR_B, BReturn("年度", l)))
    End Sub
End Class
