Imports NPOI.HSSF.UserModel

''' <summary>The annual A-class enterprise income tax return 2014 (NdsdsDataExporter, 41 sheets).</summary>
Public Class IncomeTaxATests
    ''' <summary>The shipped template with the cells BaseInfoLoader cuts, A107041 as shipped, and a consistent A100000 (D, line n on row n+3).</summary>
    Private Shared Function Filled() As HSSFWorkbook
        Dim wb = Xls.Book("SB_NDSDS_2014")
        Xls.Put(wb, "A000000", "C4", "1", "C6", "2014", "C10", "01", "C12", "1", "C13", "01", "C14", "01", "C15", "1",
                "C16", "1", "F5", "1", "F6", "1", "F7", "1", "F8", "1", "F12", "1")
        Dim lines = {1, 1000, 2, 600, 10, 400, 13, 400, 19, 400, 23, 400, 24, 0.25, 25, 100, 28, 100, 31, 100, 33, 100}
        For i = 0 To lines.Length - 1 Step 2
            Xls.Put(wb, "A100000", "D" & (lines(i) + 3), lines(i + 1))
        Next
        Return wb
    End Function

    Private Shared Function Check(wb As HSSFWorkbook) As ArrayList
        Return IncomeTaxBTests.Check(New importSDS_YEAR_A, Xls.Save(wb, Xls.TempDir(), "SB_NDSDS_2014"))
    End Function

    <Fact>
    Public Sub ReturnIsCheckedAndExported()
        Dim wb = Filled()
        Xls.Put(wb, "A101010", "C4", 1000, "C5", 1000, "C6", 1000)
        ' list rows with their 行次 but no 投资性质 (A107011 D) or country (A108000 B)
        Xls.Put(wb, "A107011", "A4", 1, "B4", "某公司", "E4", 100)
        Xls.Put(wb, "A108000", "A4", 1, "C4", 100)
        Dim errs As ArrayList = Nothing
        ' a loader that fails shows its exception in a MsgBox
        Assert.Empty(Ui.Run(Sub() errs = Check(wb)))
        Assert.Empty(errs)
        Dim t = IncomeTaxBTests.Exported()
        Assert.Equal({"SB_NDSDS_2014_JCXX", "SB_NDSDS_2014", "SB_NDSDS_2014_FB1"}, t.Keys.Take(3))
        Assert.Equal("SB_NDSDS_2014_FB39", t.Keys.Last())
        Assert.Equal(38, t("SB_NDSDS_2014").Count)
        Assert.Equal("1" & vbTab & "1000", t("SB_NDSDS_2014")(0))
        Assert.Equal("33" & vbTab & "100", t("SB_NDSDS_2014")(32))
        Assert.Equal("1" & vbTab & "1000", t("SB_NDSDS_2014_FB1")(0))
        Assert.Equal("3" & vbTab & "否" & vbTab & "否", t("SB_NDSDS_2014_FB31")(2))
        Assert.StartsWith(String.Join(vbTab, {"1", "0", "0", "100", ""}), t("SB_NDSDS_2014_FB24")(0))
        Assert.StartsWith(String.Join(vbTab, {"1", "0", "100", ""}), t("SB_NDSDS_2014_FB34")(0))
    End Sub

    <Fact>
    Public Sub BrokenLinesGiveTheirMessages()
        Dim wb = Filled()
        Xls.Put(wb, "A100000", "D36", 90)
        ' A101010 1 = 2 + 9, 2 = 3 + 5 + 6 + 7 + 8
        Xls.Put(wb, "A101010", "C4", 1000, "C5", 900, "C6", 900)
        Assert.Equal({"A10000033行1列: 计算错误:100", "A1010101行1列: 计算错误:900"}, Check(wb).Cast(Of String))
    End Sub
End Class
