Imports NPOI.SS.UserModel

''' <summary>个税明细校验 (Form1): the three workbooks are checked and the .dat is written.</summary>
Public Class PersonalTaxTests
    ''' <summary>
    ''' The same taxpayer, ID card number and passport number appear in the staff, income and report
    ''' workbooks, so their rows can match by 证照号码. The export test expects the .dat header to carry
    ''' Nsrsbh and Nsrmc.
    ''' </summary>
    Const Nsrmc As String = "测试有限公司", Nsrsbh As String = "91110000TEST00009"
    Const Sfz As String = "11010519491231002X", Hz As String = "E1234567"
    ''' <summary>
    ''' These are the period start and end as OLE Automation date numbers, written into report
    ''' columns G and H. They match the period given to validateSSSQ and the "2015-01-01 /
    ''' 2015-01-31" line expected in the .dat.
    ''' </summary>
    Shared ReadOnly Q As Double = #1/1/2015#.ToOADate(), Z As Double = #1/31/2015#.ToOADate()

    ''' <summary>A resident 张三 and a foreign 约翰 (美国).</summary>
    Shared Function Staff() As IWorkbook
        ' The shipped template supplies the sheets and header rows, and Put fills only the first
        ' data row on each sheet.
        Dim wb = Xls.Book("职工基础信息模版")
        Xls.Put(wb, "非外籍人员信息", "A2", "001", "B2", "张三", "C2", "身份证", "D2", Sfz, "E2", "企业负责人", "F2", "高层",
                "G2", "不需要", "I2", "100000", "J2", "北京市", "K2", "大学本科", "L2", "全不是", "M2", "01012345678",
                "N2", "是", "O2", "是", "P2", "是", "Q2", "是", "R2", "是", "S2", Nsrmc)
        ' Dates go in as OADate doubles because Put stores strings as text and converts every
        ' other value with CDbl. The export test expects G2 美国 to come out as 840 and C2 with its
        ' space removed.
        Xls.Put(wb, "外籍人员信息", "A2", "W01", "B2", "约翰", "C2", "John Smith", "D2", "护照", "E2", Hz,
                "F2", #5/1/1980#.ToOADate(), "G2", "美国", "H2", "男", "I2", "北京市朝阳区", "K2", "100020",
                "M2", "纽约", "N2", "New York", "O2", "纽约", "P2", "New York", "S2", "企业负责人", "T2", "高层",
                "U2", "经理", "V2", "是", "W2", #1/1/2014#.ToOADate(), "X2", "3年", "Y2", "3年", "Z2", #12/31/2016#.ToOADate(),
                "AA2", Nsrmc, "AB2", "北京市", "AD2", "100020", "AK2", "史密斯公司", "AL2", "Smith Inc", "AM2", "纽约",
                "AN2", "New York", "AO2", "美国", "AP2", "北京", "AQ2", "是", "AR2", "否",
                "AS2", "由外籍人员所在公司的常设机构或固定基地所负担", "AT2", "是")
        Return wb
    End Function

    ''' <summary>张三: 01 wage 10000 (tax 745), 07 bonus 24000 (tax 2295); 约翰: 02 wage 20000 (tax 2795).</summary>
    Shared Function Incomes() As IWorkbook
        Dim wb = Xls.Book("职工收入明细模版")
        ' The worked numbers are 10000 − 3500 = 6500 taxable, and 6500 × 0.2 − 555 = 745. The
        ' checker recomputes this, because setting AB2/AE2 to 700 produces "应扣缴税额计算有误".
        Xls.Put(wb, "正常工资薪金收入", "A2", "张三", "B2", "身份证", "C2", Sfz, "D2", 10000, "X2", 3500, "Y2", 6500,
                "Z2", 0.2, "AA2", 555, "AB2", 745, "AC2", 0, "AD2", 0, "AE2", 745)
        ' This row sits on row 3 of its sheet. The worked numbers are 20000 − 4800 = 15200, and
        ' 15200 × 0.25 − 1005 = 2795.
        Xls.Put(wb, "外籍纳税人收入明细", "A3", "约翰", "B3", "护照", "C3", Hz, "D3", "否", "E3", 365, "F3", 31, "G3", 31,
                "H3", 0, "I3", "工资薪金所得", "J3", "外籍当月工资薪金所得", "K3", "境内", "L3", 20000, "P3", 20000,
                "V3", 4800, "X3", "纳税人自行负担", "AA3", 15200, "AB3", 0.25, "AC3", 1005, "AD3", 2795, "AG3", 2795)
        ' H2 is 24000 / 12 = 2000, which goes with rate 0.1 and deduction 105, so the tax is 24000
        ' × 0.1 − 105 = 2295. E2 and F2 give the month's wage and its 3500 deduction, and G2 is 0.
        Xls.Put(wb, "全年一次性奖金收入", "A2", "张三", "B2", "身份证", "C2", Sfz, "D2", 24000, "E2", 10000, "F2", 3500,
                "G2", 0, "H2", 2000, "I2", 24000, "J2", 0.1, "K2", 105, "L2", 2295, "M2", 0, "N2", 2295)
        Return wb
    End Function

    ''' <summary>One report row per income row; 国籍 as LoadReports' message names it and as the label; I..S = 收入额 … 实际扣缴税额.</summary>
    Shared Function Report() As IWorkbook
        Dim wb = Xls.Book("扣缴个人所得税报告表模板")
        ' v(5)..v(15) are the eleven amounts written to I..S, the same eleven columns named in the
        ' report mismatch message. Both "中华人民共和国" and "中国" are expected to export as 156.
        Dim rows = {New Object() {"张三", "身份证", Sfz, "中华人民共和国", "正常工资薪金收入", 10000, 0, 0, 0, 3500, 6500, 0.2, 555, 745, 0, 745},
                    New Object() {"张三", "身份证", Sfz, "中国", "全年一次性奖金收入", 24000, 0, 0, 0, 3500, 24000, 0.1, 105, 2295, 0, 2295},
                    New Object() {"约翰", "护照", Hz, "美国", "外籍当月工资薪金所得", 20000, 0, 0, 0, 4800, 15200, 0.25, 1005, 2795, 0, 2795}}
        For r = 0 To 2
            ' Data starts on Excel row 2, so r = 0..2 fills rows 2 to 4.
            Dim n = r + 2, v = rows(r)
            Xls.Put(wb, "扣缴个人所得税报告表", "A" & n, v(0), "B" & n, v(1), "C" & n, v(2), "D" & n, v(3), "E" & n, "工资薪金所得",
                    "F" & n, v(4), "G" & n, Q, "H" & n, Z)
            For c = 5 To 15
                ' For c = 5 this gives column I, and for c = 15 it gives column S. That covers
                ' eleven single-letter columns.
                Xls.Put(wb, "扣缴个人所得税报告表", Chr(AscW("I"c) + c - 5) & n, v(c))
            Next
        Next
        Return wb
    End Function

    ''' <summary>Runs the three loaders as Form1's 校验 does; returns the message boxes and the error list.</summary>
    Shared Function Check(staff As IWorkbook, income As IWorkbook, rpt As IWorkbook) As List(Of String)
        ' All three files go into one fresh folder per call, so repeated Checks never read another
        ' call's files.
        Dim d = Xls.TempDir()
        Dim files = {Xls.Save(staff, d, "职工基础信息模版"), Xls.Save(income, d, "职工收入明细模版"), Xls.Save(rpt, d, "扣缴个人所得税报告表模板")}
        CommonData.nsrmc = Nsrmc : CommonData.nsrsbh = Nsrsbh
        ' CommonData is shared static state, so every Check clears it. The assembly attribute in
        ' Ui.vb keeps tests from running in parallel.
        CommonData.clearInit()
        Assert.True(CommonData.validateSSSQ(#1/1/2015#, #1/31/2015#))
        ' The loaders show MsgBox dialogs, so they run under Ui.Run. AndAlso stops the chain at
        ' the first loader that returns False.
        Dim msgs = Ui.Run(Sub()
                              If LoadStaffs.ImportStaffSheets(files(0)) AndAlso LoadIncomes.load(files(1)) Then LoadReports.loadReports(files(2))
                          End Sub)
        ' Message box texts come first, then the errMsg entries. An empty list means every
        ' workbook passed.
        Return msgs.Concat(CommonData.errMsg.Cast(Of String)).ToList()
    End Function

    <Fact>
    Public Sub WorkbooksGiveTheDatFile()
        Assert.Empty(Check(Staff(), Incomes(), Report()))
        Assert.False(CommonData.hasErr)
        ' The counts are one resident, one foreign staff member, three report rows and three
        ' income rows.
        CommonData.getZgList() : CommonData.getSrList() : CommonData.getBgList()
        Assert.Equal({1, 1, 3, 3}, {CommonData.zgChkRow, CommonData.zgwChkRow, CommonData.bgChkRow, CommonData.srChkRow})
        Dim p = Path.Combine(Xls.TempDir(), "个所.dat")
        FileExport.export(p)
        ' The file holds Base64 of GBK-encoded text, so it is decoded in that order.
        Dim text = System.Text.Encoding.GetEncoding("GBK").GetString(Convert.FromBase64String(File.ReadAllText(p)))
        ' There are seven sections, split on LF $ LF: version and taxpayer, period, residents,
        ' foreigners, incomes, report rows, and the hash.
        Dim s = text.Split({Chr(10) & "$" & Chr(10)}, StringSplitOptions.None)
        Assert.Equal(7, s.Length)
        Assert.Equal("1.0" & vbLf & Nsrsbh & vbTab & Nsrmc, s(0))
        Assert.Equal("2015-01-01" & vbTab & "2015-01-31", s(1))
        Assert.Equal({"001", "张三", "10", Sfz, "010500", "10"}, s(2).Split(vbTab).Take(6))
        Assert.Equal(19, s(2).Split(vbTab).Length)
        ' The English name loses its space, and the OADate birth date comes back as yyyy-MM-dd.
        Assert.Equal({"W01", "约翰", "JohnSmith", "20", Hz, "1980-05-01", "840"}, s(3).Split(vbTab).Take(7))
        Assert.Equal(46, s(3).Split(vbTab).Length)
        Dim sr = s(4).Split(vbLf).Select(Function(l) l.Split(vbTab)).ToList()
        ' Each expected string is the first five fields plus the field count. The wage row has 32
        ' fields, the bonus row 32… wait 15, and the foreign row 34 fields with "N" in its fifth
        ' field.
        Assert.Equal({"0101|张三|10|" & Sfz & "|10000|32", "0102|张三|10|" & Sfz & "|24000|15", "0102|约翰|20|" & Hz & "|N|34"},
                     sr.Select(Function(f) String.Join("|", f.Take(5)) & "|" & f.Length))
        ' The tax sits in field 31 for the resident wage row and in field 33 for the foreign row.
        Assert.Equal("745", sr(0)(31))
        Assert.Equal("2795", sr(2)(33))
        Dim bg = s(5).Split(vbLf)
        ' Every report line ends with a tab, which shows as the trailing "|".
        Assert.Equal({"张三|10|" & Sfz & "|156|0100|0101|2015-01-01|2015-01-31|10000|0|0|0|3500|6500|0.2|555|745|0|745|",
                      "张三|10|" & Sfz & "|156|0100|0102|2015-01-01|2015-01-31|24000|0|0|0|3500|24000|0.1|105|2295|0|2295|",
                      "约翰|20|" & Hz & "|840|0100|0106|2015-01-01|2015-01-31|20000|0|0|0|4800|15200|0.25|1005|2795|0|2795|"},
                     bg.Select(Function(l) l.Replace(vbTab, "|")))
        ' The last section is the 32-character hash itself. It is checked against the MD5 of all
        ' text before it, including the final separator.
        Assert.Equal(FileExport.GetMd5Hash(text.Substring(0, text.Length - 32)), s(6))
    End Sub

    <Fact>
    Public Sub RowsThatBreakTheRulesAreListed()
        Dim inc = Incomes()
        ' 李四 has no staff row, so the income row cannot be matched.
        Xls.Put(inc, "正常工资薪金收入", "A3", "李四", "B3", "身份证", "C3", "110101199003070011", "D3", 1000, "X3", 3500)
        Assert.Contains("【正常工资薪金收入模板第[3]行，证照号码为110101199003070011，姓名为李四的人员在员工信息表中不存在】", Check(Staff(), inc, Report()))
        inc = Incomes()
        ' The tax is changed from 745 to 700, which no longer equals 6500 × 0.2 − 555.
        Xls.Put(inc, "正常工资薪金收入", "AB2", 700, "AE2", 700)
        Assert.Contains("【正常工资薪金收入模板第[2]行:" & vbNewLine & "应扣缴税额计算有误】", Check(Staff(), inc, Report()))
        Dim rpt = Report()
        ' I3 is the bonus row's 收入额. Changing it from 24000 to 23000 yields exactly one mismatch
        ' message.
        Xls.Put(rpt, "扣缴个人所得税报告表", "I3", 23000)
        Assert.Equal({"【扣缴个人所得税报告表：第[3]行，证照号码为" & Sfz & "，姓名为张三的人员的如下列：" & vbNewLine &
                      "  收入额、免税收入额、允许扣除税费、准予扣除的捐赠额、法定费用扣除标准、应纳税所得额、税率、速算扣除数、应扣缴税额、批准减免税额、已扣缴税额  中有一项或多项与收入明细表对应项数据不一致】"},
                     Check(Staff(), Incomes(), rpt))
        Dim st = Staff()
        Xls.Put(st, "非外籍人员信息", "D2", "110105194912310021")
        Assert.Contains("【非外籍人员信息子模板：第[2]行人的身份证号不正确】", Check(st, Incomes(), Report()))
        st = Staff()
        ' Choosing 邮寄 requires the mailing-address column, which is empty here. This is the only
        ' message.
        Xls.Put(st, "非外籍人员信息", "G2", "邮寄")
        Assert.Equal({"【非外籍人员信息子模板：第[2]行年度完税证明送达方式为邮寄时，完税证明邮寄地址列不能为空】"}, Check(st, Incomes(), Report()))
        ' hasErr reflects the last Check.
        Assert.True(CommonData.hasErr)
    End Sub

    ''' <summary>Form1's 校验 with MainForm's taxpayer boxes set; returns the messages and whether the controls came back.</summary>
    Shared Function RunForm1(staff As IWorkbook, income As IWorkbook, ByRef restored As Boolean) As List(Of String)
        Dim d = Xls.TempDir(), ok As Boolean
        Dim msgs = Ui.Run(Sub()
                              ' Form1 is run with the taxpayer name and number put into MainForm's
                              ' boxes first.
                              Global.incomeTaxClient.My.MyProject.Forms.MainForm.txt_nsrmc.Text = Nsrmc
                              Global.incomeTaxClient.My.MyProject.Forms.MainForm.txt_nsrsbh.Text = Nsrsbh
                              Using f As New Form1
                                  f.Show()
                                  f.__sssq_q.Value = #1/1/2015# : f.__sssq_z.Value = #1/31/2015#
                                  f.txt_zgfile.Text = Xls.Save(staff, d, "职工基础信息模版")
                                  f.txt_srfile.Text = Xls.Save(income, d, "职工收入明细模版")
                                  f.txt_kjfile.Text = Xls.Save(Report(), d, "扣缴个人所得税报告表模板")
                                  ' The click runs the whole check on this STA thread. Its dialogs
                                  ' are answered by Ui.Run.
                                  f.btn_check.PerformClick()
                                  ' And evaluates all four conditions. Restored means the message
                                  ' panel is hidden and the button, the staff box and the browse
                                  ' button are enabled again.
                                  ok = Not f.pal_showMsg.Visible And f.btn_check.Enabled And f.txt_zgfile.Enabled And f.btn_brw1.Enabled
                              End Using
                          End Sub)
        ' ok is read only after Ui.Run has joined the thread that set it.
        restored = ok
        Return msgs
    End Function

    <Fact>
    Public Sub Form1StopsAndComesBackOnAnEmptyStaffBookOrAFailure()
        Dim restored As Boolean
        ' A staff template with no data rows stops the check with this single message.
        Assert.Equal({"人员信息模板不可以为空"}, RunForm1(Xls.Book("职工基础信息模版"), Incomes(), restored))
        Assert.True(restored)
        Dim noSheets = Xls.Book()
        Xls.Put(noSheets, "x", "A1", "x")
        ' An income book whose only sheet is "x" ends in the generic failure message, yet the
        ' controls still come back.
        Assert.Equal({"程序异常终止，请重新启动"}, RunForm1(Staff(), noSheets, restored))
        Assert.True(restored)
    End Sub
End Class
