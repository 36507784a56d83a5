Imports System.Windows.Forms

''' <summary>The taxpayer file, 报表填写's list, the returns' files and 无附表申报.</summary>
Public Class StartTests
    ''' <summary>
    ''' Each ";" entry has six comma fields. Which entries come back depends on the current month,
    ''' as the expected list below shows.
    ''' </summary>
    Const WfbLine As String = "10,城市维护建设税,0101,市区,0.07,20;07,房产税,0100,从价计征,0.012,30;09,印花税,0112,营业账簿,5,41;14,城镇土地使用税,0101,一级土地,30,40;"
    ''' <summary>
    ''' Each entry has a start, end, tax code, item and reduction code. Both entries here are for
    ''' code 10 and differ in their end date.
    ''' </summary>
    Const JmyyLine As String = "2015-01-01,2099-12-31,10,0101,0061042802;2015-01-01,2015-12-31,10,0101,0061042803;"

    <Fact>
    Public Sub TaxpayerLineGivesNoAttachmentRowsByPeriod()
        ' getJmyyLst groups the entries by tax code, so "10" holds both.
        Dim reasons = QY_common.getJmyyLst(JmyyLine)
        Assert.Equal(2, CType(reasons("10"), ArrayList).Count)
        QY_common.setWfbSbData(WfbLine, reasons)
        ' The expected list depends on the month the test runs in.
        Dim m = Now.Month
        Dim want As New List(Of String) From {"城市维护建设税"}
        If m = 1 Or m = 4 Or m = 7 Or m = 10 Then want.Add("房产税")
        If m = 1 Or m = 7 Then want.Add("印花税")
        want.Add("城镇土地使用税")
        Assert.Equal(want, QY_data.wsbbLst.Select(Function(r) r.TaxItemName).ToList())
        ' The serial stays "4" even in months that drop rows, so serials follow the entry's
        ' position in WfbLine rather than in the list.
        Assert.Equal("4", QY_data.wsbbLst.Last.SerialNumber)
        Assert.True(QY_data.wsbbLst.Last.isDel())
    End Sub

    <Fact>
    Public Sub Form2ListsTheReturnsOfTheTaxpayer()
        QY_data.nsrsbh = "91110000TEST00009"
        QY_data.info = ("91110000TEST00009|测试|SB_SSGSLRB|财务报表|20|SB_CXSBB_2015_FB1|印花税|20|SB_YHS|x|20|" &
                        "SB_CXSBB_2015_FB7|车船税|30|SB_NDSDS_2014B|企业所得税|40|" & WfbLine & "|" & JmyyLine).Split("|"c)
        QY_common.setWfbSbData(WfbLine, QY_common.getJmyyLst(JmyyLine))
        Using f As New Form2
            f.config()
            f.Show()
            Dim shown = f.GroupBox1.Controls.OfType(Of Button).Concat(f.GroupBox2.Controls.OfType(Of Button)).
                Where(Function(b) b.Visible).Select(Function(b) b.Text).ToList()
            Dim want As New List(Of String) From {"新准则财务报表", "企业所得税(年度)录入_B类", "印花税录入", "无附表申报录入"}
            ' 车船税 is shown only in months 1, 4, 7 and 10.
            If Now.Month Mod 3 = 1 Then want.Add("车船税录入")
            Assert.Equal(want.OrderBy(Function(x) x), shown.OrderBy(Function(x) x))
        End Using
    End Sub

    <Fact>
    Public Sub ReturnFileIsCopiedFoundAndDeleted()
        QY_data.filePath = Xls.TempDir()
        Dim imp As New importFCS With {.filename = "SB_FCSCZFWNS"}
        imp.filepath = QY_data.filePath & "\SB_FCSCZFWNS.xls"
        ' Nothing has been copied into filePath yet.
        Assert.False(imp.isInput())
        imp.fileCopy()
        Assert.True(imp.isInput())
        Assert.True(imp.isEnter)
        imp.fileDel()
        Assert.False(imp.isInput())
    End Sub

    <Fact>
    Public Sub RowRecomputesAndChecksReductionCodes()
        ' The row uses the first entry, 城市维护建设税 at rate 0.07, and the reduction entries for code
        ' 10.
        Dim row As New TaxDeclarationRow("1", WfbLine.Split(";"c)(0).Split(","c), QY_common.getJmyyLst(JmyyLine)("10"))
        row.IncomeAmount = "1000"
        row.AllowedDeductionRate = "200"
        Assert.Equal(800.0, Val(row.TaxableAmount))
        ' 1000 − 200 = 800 taxable, and 800 × 0.07 = 56.
        Assert.Equal(56.0, Val(row.SBYNSE))
        row.JMSE = "6"
        ' 56 − 6 = 50.
        Assert.Equal(50.0, Val(row.ActualDeclaredTax))
        ' 0061042802 runs to 2099, so it is accepted without a dialog.
        Dim msgs = Ui.Run(Sub() row.ReductionType = "0061042802")
        Assert.Empty(msgs)
        Assert.Equal("0061042802", row.ReductionType)
        ' 0061042803 ended in 2015; a list is refused when any code in it is refused
        msgs = Ui.Run(Sub() row.ReductionType = "0061042803,0061042802")
        Assert.Equal({"请输入正确的减免性质代码！"}, msgs)
        ' A refused code clears the field.
        Assert.Equal("", row.ReductionType)
    End Sub

    <Fact>
    Public Sub NoAttachmentRowsAreSavedAndReadBack()
        QY_data.filePath = Xls.TempDir()
        ' An extra entry with code 86 is added, so the saved rows include a code outside WfbLine.
        QY_common.setWfbSbData(WfbLine & "86,文化事业建设费,0100,文化事业建设费,0.03,20;", QY_common.getJmyyLst(JmyyLine))
        QY_data.wsbbLst(0).IncomeAmount = "1000"
        ' These are the codes expected to remain after row 14 is deleted.
        Dim codes = QY_data.wsbbLst.Select(Function(r) r.ToString().Split(vbTab)(0)).Where(Function(c) c <> "14").ToList()
        Ui.Run(Sub()
                   Using f As New Form3
                       f.Show()
                       Dim grid = CType(f.Controls.Find("DataGridView1", True)(0), DataGridView)
                       ' 删除此行 on the yearly 城镇土地使用税 row, which has a row after it
                       Dim click = GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                       click.Invoke(grid, {New DataGridViewCellEventArgs(0, QY_data.wsbbLst.ToList().FindIndex(Function(r) r.TaxItemName = "城镇土地使用税"))})
                       ' After the delete, the grid holds only the remaining rows.
                       Assert.Equal(codes.Count, grid.Rows.Count)
                       f.btn_smt.PerformClick()
                   End Using
               End Sub)
        ' Saved rows are separated by vbCr, with the tax code in the first field.
        Dim saved = File.ReadAllText(QY_data.filePath & "/wfb.dat").Split({vbCr}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(codes, saved.Select(Function(l) l.Split(vbTab)(0)))
        Dim imp As New importWfb With {.filename = "wfb", .filepath = QY_data.filePath & "\wfb.dat"}
        ' Rebuilding the list resets IncomeAmount, so the reload below can be seen.
        QY_common.setWfbSbData(WfbLine, QY_common.getJmyyLst(JmyyLine))
        Assert.Equal(0.0, Val(QY_data.wsbbLst(0).IncomeAmount))
        ' isInput reads wfb.dat back into the list. The tax follows as 1000 × 0.07 = 70.
        Assert.True(imp.isInput())
        Assert.Equal(1000.0, Val(QY_data.wsbbLst(0).IncomeAmount))
        Assert.Equal(70.0, Val(QY_data.wsbbLst(0).ActualDeclaredTax))
        ' check appends its result to cwbb, so it starts empty here.
        QY_data.cwbb = New ArrayList
        imp.check()
        Dim rows As Collection = QY_data.cwbb(0)(1)
        Assert.Equal("DZBS_WFBSB", QY_data.cwbb(0)(0))
        Dim fields = CStr(rows("0")(1)).Split(vbTab)
        ' Fields 0, 1, 4 and 14 are the code, the item, the income and the tax.
        Assert.Equal({"10", "0101", "1000", "70"}, {fields(0), fields(1), fields(4), fields(14)})
    End Sub
End Class
