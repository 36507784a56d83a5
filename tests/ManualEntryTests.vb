Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>个税录入: staff and income typed in, 导出, the draft at the next start; the rules 导出 checks.</summary>
Public Class ManualEntryTests
    Implements IDisposable
    ''' <summary>
    ''' The taxpayer code is also part of the draft file name, the month archive folder and the
    ''' archive file name, so Reset and Export build their paths from this same constant.
    ''' </summary>
    Const Nsrsbh As String = "91110000MANUAL009", Nsrmc As String = "测试有限公司"
    ''' <summary>
    ''' Id1 is on both staff lines and on every income row that must match a staff member; Id2 is on
    ''' no staff line, so rows carrying it are reported as unknown persons.
    ''' </summary>
    Const Id1 As String = "110105198001010016", Id2 As String = "110105198001010024"
    ' A non-foreign and a foreign staff line as the staff grids save them (codes, trailing tab).
    Shared ReadOnly Zhang As String = "1|张三|10|" & Id1 & "|010001|10|不需要||100000|北京|20|全不是|13800000000|Y|Y|Y|Y|Y|" & Nsrmc & "|"
    ''' <summary>
    ''' The foreign staff line's name, type code 20 and number E12345678 must match the same three
    ''' fields in JohnIncome, or the income row is reported as belonging to an unknown person.
    ''' </summary>
    Shared ReadOnly John As String = "|约翰|John|20|E12345678|1980-01-01|008|男|100||100000||100|100|100|100|||010000|10|100|Y|2020-01-01|3|3|2030-01-01|100|100||100000|||||||100|100|100|100|008|100|Y|Y|1|Y|"
    ' 外籍当月工资薪金所得 (0106): 20000 − 4800 = 15200 taxed at 25 % − 1005.
    Shared ReadOnly JohnIncome As String = "0102|约翰|20|E12345678|Y|365|300|22|10|0100|0106|境内|20000|0|||||||||4800|||||15200.00|0.25|1005.00|2795|||2795|"

    ''' <summary>
    ''' Fixtures are written with | between fields; the record constructors take tab-separated text
    ''' or its split, so every | becomes a tab, empty fields included.
    ''' </summary>
    Private Shared Function T(s As String) As String
        Return s.Replace("|", vbTab)
    End Function

    ''' <summary>An empty start for the taxpayer: no lists, no draft, no month archive.</summary>
    Private Shared Sub Reset()
        ' CommonData and QY_data are shared static state, so each list is replaced by a new empty
        ' BindingList and no rows carry over from another test.
        QY_data.nsrsbh = Nsrsbh
        CommonData.fwjryLst = New BindingList(Of GsfwjInfo) : CommonData.wjryLst = New BindingList(Of GsWjryInfo)
        CommonData.fwjZcgzLst = New BindingList(Of IncomeDetailRecord) : CommonData.wjSrmxLst = New BindingList(Of ForeignTaxpayerIncome)
        CommonData.fwjQnjjLst = New BindingList(Of AnnualBonusRecord) : CommonData.fwjNtbcLst = New BindingList(Of EarlyRetirementCompensation)
        CommonData.fwjJchtLst = New BindingList(Of TerminationCompensationRecord) : CommonData.fwjDbgryLst = New BindingList(Of SalesPackageWageRecord)
        CommonData.fwjGpqqLst = New BindingList(Of StockOptionExerciseIncome) : CommonData.fwjFgzLst = New BindingList(Of NonSalaryIncomeRecord)
        CommonData.fwjTzbfLst = New BindingList(Of GsGzmxFwjBfsr) : CommonData.fwjTshyLst = New BindingList(Of SpecialIndustryIncome) : CommonData.fwjZfnjLst = New BindingList(Of AnnuityWithholdingRecord)
        ' Removes the draft and the archive folder named for the previous month, so GsInputForm
        ' cannot load rows left on disk by an earlier run.
        For Each p In {"data\gsmx_" & Nsrsbh & ".data", "data\" & Nsrsbh & "_" & Now.AddMonths(-1).ToString("yyyyMM")}
            ' Backslashes become /, so the relative path also resolves on file systems where \ is
            ' an ordinary character.
            Dim full = Path.Combine(Application.StartupPath, p.Replace("\", "/"))
            ' Each path is checked both as a file and as a directory, and the directory is deleted
            ' with everything in it.
            If File.Exists(full) Then File.Delete(full)
            If Directory.Exists(full) Then Directory.Delete(full, True)
        Next
    End Sub

    ''' <summary>
    ''' xUnit creates a new instance for each test, so this constructor clears the state before
    ''' every test and Dispose clears it again afterwards.
    ''' </summary>
    Public Sub New()
        Reset()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Reset()
    End Sub

    ''' <summary>Shows GsInputForm and clicks 导出: the summary is accepted, the save dialog cancelled
    ''' and the error list closed. Returns the MsgBox texts; the archive path goes to archive.</summary>
    Private Shared Function Export(Optional ByRef archive As String = Nothing) As List(Of String)
        ' A ByRef parameter cannot be used inside a lambda, so the path is captured in this local
        ' and copied to archive after Ui.Run returns.
        Dim a As String = Nothing
        Dim msgs = Ui.Run(Sub()
                              Global.incomeTaxClient.My.MyProject.Forms.MainForm.txt_nsrmc.Text = Nsrmc
                              Global.incomeTaxClient.My.MyProject.Forms.MainForm.txt_nsrsbh.Text = Nsrsbh
                              ' PerformClick blocks while modal dialogs are open, but a WinForms
                              ' Timer still ticks on the UI thread's message loop. Every 100 ms it
                              ' accepts the summary and cancels the error list and the save
                              ' dialog.
                              Dim tm As New Timer With {.Interval = 100}
                              AddHandler tm.Tick, Sub()
                                                      ' ToList takes a copy, because setting DialogResult
                                                      ' closes a form and would change OpenForms while it
                                                      ' is being enumerated.
                                                      For Each d As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                          If TypeOf d Is ChkMessageForm Then d.DialogResult = DialogResult.OK
                                                          ' The save dialog is matched by its type name,
                                                          ' because no form type is named for it here.
                                                          If TypeOf d Is ErrMsgForm OrElse d.GetType().FullName.Contains("CommonDialog") Then d.DialogResult = DialogResult.Cancel
                                                      Next
                                                  End Sub
                              ' The timer starts before the form is shown, so it is already
                              ' running when the first dialog blocks the click.
                              tm.Start()
                              Using f As New GsInputForm
                                  f.Show()
                                  ' The click runs the whole check and export before it returns;
                                  ' every dialog the export opens is answered by the timer.
                                  f.btn_check.PerformClick()
                                  ' The archive path is read from the period-start picker after
                                  ' the export has run:
                                  ' data/<code>_<yyyyMM>/gs_<code>_<yyyyMM>.data. For example, a
                                  ' period starting in December 2015 gives the folder suffix
                                  ' _201512.
                                  a = Path.Combine(Application.StartupPath, "data", Nsrsbh & "_" & f.__sssq_q.Value.ToString("yyyyMM"), "gs_" & Nsrsbh & "_" & f.__sssq_q.Value.ToString("yyyyMM") & ".data")
                              End Using
                              ' The timer is disposed only after the form, so it answers every
                              ' dialog the form opens and does not tick on forms opened later.
                              tm.Dispose()
                          End Sub)
        archive = a
        Return msgs
    End Function

    <Fact>
    Public Sub StaffAndIncomeAreSavedExportedAndComeBackAtNextStart()
        Ui.Run(Sub()
                   ' Rows typed into the grids (Mono's grid cannot take rows added while it shows).
                   StaffsInpForm.fwjryLst_tmp.Add(New GsfwjInfo(T(Zhang)))
                   StaffsInpForm.wjryLst_tmp.Add(New GsWjryInfo(T(John)))
                   Using s As New StaffsInpForm
                       s.Show()
                       s.btn_fwj_save.PerformClick()
                       s.tabctl_gsjcxx.SelectedTab = s.tabpage_wjryxx
                       s.btn_wj_save.PerformClick()
                       s.Close()
                   End Using
                   ' The salary setter computes the tax as the grid sets it.
                   IncomesInpForm.FwjZcgzTempList.Add(New IncomeDetailRecord With {.PersonName = "张三", .IdType = "10", .IdNumber = Id1, .PayableSalary = "10000"})
                   IncomesInpForm.WjIncomeDetailTempList.Add(New ForeignTaxpayerIncome(T(JohnIncome).Split(vbTab)))
                   Using g As New IncomesInpForm
                       g.Show()
                       g.btn_zcgz_save.PerformClick()
                       g.tabctrl_gzmx.SelectedTab = g.tabctl_wjsrmx
                       g.btn_wjmx_save.PerformClick()
                       g.Close()
                   End Using
               End Sub)
        Assert.Equal("745.00", CommonData.fwjZcgzLst(0).WithholdingAmount)
        Assert.Equal("约翰", CommonData.wjryLst(0).ZWM)

        ' Next start: the lists come back from the draft when GsInputForm loads.
        CommonData.fwjryLst = New BindingList(Of GsfwjInfo) : CommonData.fwjZcgzLst = New BindingList(Of IncomeDetailRecord)
        Dim archive As String = Nothing
        Dim msgs = Export(archive)
        Assert.Empty(msgs)
        ' The assertion message joins errMsg, so a failure shows which rules fired.
        Assert.False(CommonData.hasErr, String.Join(" ", CommonData.errMsg.Cast(Of String)))
        Assert.Equal("张三", CommonData.fwjryLst(0).XM)
        ' One staff line of each kind and one wage row plus one foreign income row give these
        ' counters as 1, 1, 2, 2.
        Assert.Equal({1, 1, 2, 2}, {CommonData.zgChkRow, CommonData.zgwChkRow, CommonData.srChkRow, CommonData.bgChkRow})
        ' The foreign row is kept under its detail code.
        Assert.True(CommonData._statffWs("约翰20E12345678")("income").Contains("0106"))
        Assert.True(File.Exists(archive))

        ' The personal-tax .dat is decoded in the same way as the enterprise one: Base64, then GBK
        ' text.
        Dim dat = Path.Combine(Xls.TempDir(), "个所.dat")
        FileExport.export(dat)
        Dim text = System.Text.Encoding.GetEncoding("GBK").GetString(Convert.FromBase64String(File.ReadAllText(dat)))
        Assert.Contains(Nsrsbh & vbTab & Nsrmc, text)
        ' The wage row is written with income code 0101, the identity fields and the salary with
        ' two decimals.
        Assert.Contains("0101" & vbTab & "张三" & vbTab & "10" & vbTab & Id1 & vbTab & "10000.00", text)
        ' The foreign row carries 008, item 0100 and detail code 0106 as consecutive fields.
        Assert.Contains("E12345678" & vbTab & "008" & vbTab & "0100" & vbTab & "0106" & vbTab, text)
    End Sub

    <Fact>
    Public Sub EachRecordFamilyComputesItsTax()
        ' Wage table: 10000 − 3500 = 6500 at 20 % − 555.
        Dim w As New IncomeDetailRecord With {.PayableSalary = "10000"}
        ' YNSSDE is the amount after the 3500 deduction; the tax traced above is 6500 × 0.2 =
        ' 1300, less 555, which gives 745.00.
        Assert.Equal({"6500.00", "0.2", "745.00"}, {w.YNSSDE, w.TaxRate, w.WithholdingAmount})
        ' Annual bonus: 24000 / 12 = 2000 picks 10 % − 105 for the whole bonus.
        Dim b As New AnnualBonusRecord With {.AnnualBonus = "24000"}
        ' The bonus is stored with two decimals; 24000 × 0.1 = 2400, less 105, gives 2295.00.
        Assert.Equal({"24000.00", "2000.00", "0.1", "2295.00"}, {b.AnnualBonus, b.MonthlyTaxableAmount, b.TaxRate, b.TaxPayable})
        ' Termination: 300000 less the exempt 150000, spread over 10 years: 15000 at 25 % − 1005.
        Dim c As New TerminationCompensationRecord With {.TotalIncome = "300000", .LastYearAverageSalary = "150000", .WorkYears = "10"}
        ' (300000 − 150000) / 10 = 15000; 15000 × 0.25 = 3750, less 1005, gives 2745.00.
        ' ActualTaxPayable holds the same value with no decimals.
        Assert.Equal({"150000.00", "0.25", "2745.00", "2745"}, {c.BCSDE, c.TaxRate, c.TaxPayable, c.ActualTaxPayable})
        ' Non-wage income other than 劳务报酬: a flat 20 %.
        Dim n As New NonSalaryIncomeRecord With {.IncomeItem = "0600", .IncomeAmount = "10000", .YNSSDE = "8000"}
        ' The tax is taken from YNSSDE, not from the income: 8000 × 0.2 = 1600.00.
        Assert.Equal({"10000.00", "0.2", "1600.00", "1600.00"}, {n.IncomeAmount, n.TaxRate, n.WithheldTax, n.ActualWithheldTax})
        ' 缴费环节年金: the person's 2000 of the all-staff 100000, over the standard 1000000 × 8 %: 2000 / 100000 × 20000.
        Dim a As New AnnuityIncomeRecord With {.EmployerPriorYearSalary = "1000000", .FixedContributionRate = "0.08", .EmployerAnnuity = "2000", .OtherStaffAnnuity = "100000"}
        ' 1000000 × 0.08 = 80000. The all-staff 100000 exceeds it by 20000, and the person's 2000
        ' / 100000 of that excess is 400.00.
        Assert.Equal("400.00", a.PersonalAnnuityShare)
    End Sub

    <Fact>
    Public Sub ChangedAmountsRecomputeTheTax()
        ' Wage table in its column order: 10000, then 1000 donated: 5500 at 20 % − 555.
        Dim w As New IncomeDetailRecord With {.PayableSalary = "10000", .SpecialDeduction = "1000"}
        ' Setting SpecialDeduction after PayableSalary recomputes the tax: 10000 − 1000 − 3500 =
        ' 5500; 5500 × 0.2 = 1100, less 555, gives 545.00.
        Assert.Equal({"5500.00", "545.00"}, {w.YNSSDE, w.ActualWithholdingAmount})
        ' 特殊行业: 120000 a year taxed, then lowered to 30000: 2500 a month is under 3500, so nothing is due.
        Dim s As New SpecialIndustryIncome With {.ExpectedIncomeTotal = "120000"}
        ' Lowering the total must reset every derived field. The values worked out for 120000 must
        ' not remain: 30000 / 12 = 2500, which is under 3500.
        s.ExpectedIncomeTotal = "30000"
        Assert.Equal({"0.00", "0", "0.00", "0.00"}, {s.CumulativeTaxableIncome, s.TaxRate, s.AnnualTaxDue, s.WithheldTaxAmount})
        ' 支付年金 paid quarterly (30), a draft row edited: 6000 is 2000 a month at 10 % − 105, (200 − 105) × 3.
        Dim d As New AnnuityWithholdingRecord(T("0114|张三|10|" & Id1 & "|30|3000|0|0|3000.00|0.03|0|270.00|270.00").Split(vbTab))
        d.PaymentAmount = "6000"
        ' 6000 / 3 = 2000; 2000 × 0.1 = 200, less 105, is 95, and 95 × 3 = 285.00.
        Assert.Equal({"0.1", "285.00"}, {d.TaxRate, d.YNSE})
        ' The grid's copy of it (setAllValue) edited: 9000 is 3000 a month, (300 − 105) × 3; then nothing paid.
        Dim g As New AnnuityWithholdingRecord : g.setAllValue(d)
        g.PaymentAmount = "9000"
        ' 9000 / 3 = 3000; 3000 × 0.1 = 300, less 105, is 195, and 195 × 3 = 585.00.
        Assert.Equal({"0.1", "585.00"}, {g.TaxRate, g.YNSE})
        g.PaymentAmount = "0"
        ' A zero payment clears the rate and every amount, rather than leaving the figures worked
        ' out for 9000.
        Assert.Equal({"0.00", "0", "0.00", "0.00"}, {g.YNSSDE, g.TaxRate, g.YNSE, g.ActualTaxableAmount})
    End Sub

    <Fact>
    Public Sub ReportTotalsOfDraftAndSavedRowsFollowTheirFields()
        ' Rows as readGsTmpFile reads them from the draft, copied as the grids' 保存 does; 导出 writes the report lines.
        Dim p = Function(l As String) T(l).Split(vbTab)
        CommonData.fwjryLst.Add(New GsfwjInfo(T(Zhang))) : CommonData.wjryLst.Add(New GsWjryInfo(T(John)))
        ' Field 4 holds the income 8000 and field 13 holds 500; they reach report items 8 and 9.
        Dim w As New IncomeDetailRecord : w.setAllValue(New IncomeDetailRecord(p("0101|张三|10|" & Id1 & "|8000" & New String("|"c, 8) & "500" & New String("|"c, 20))))
        ' Field 18 of the foreign row, empty in JohnIncome, is set to 300 and comes back as report
        ' item 9 of 0106-0100.
        Dim fp = p(JohnIncome) : fp(18) = "300"
        Dim f As New ForeignTaxpayerIncome : f.setAllValue(New ForeignTaxpayerIncome(fp))
        ' Fields 4, 5 and 6 hold 300000, 150000 and 100; report item 9 is expected to be
        ' 150100.00, the sum of the last two.
        Dim c As New TerminationCompensationRecord : c.setAllValue(New TerminationCompensationRecord(p("0103|张三|10|" & Id1 & "|300000|150000|100" & New String("|"c, 14))))
        ' Fields 6 and 7 hold 9000 and 200; report item 9 is expected to be 200.00.
        Dim s As New SalesPackageWageRecord : s.setAllValue(New SalesPackageWageRecord(p("0110|张三|10|" & Id1 & "|||9000|200" & New String("|"c, 12))))
        CommonData.fwjZcgzLst.Add(w) : CommonData.wjSrmxLst.Add(f) : CommonData.fwjJchtLst.Add(c) : CommonData.fwjDbgryLst.Add(s)
        ' Export is called only to fill the report entries of _staffs and _statffWs; its MsgBox
        ' list is not used here.
        Export()
        ' Each staff entry holds a "report" collection keyed "<income code>-<item code>", and each
        ' value is the ArrayList of that report line.
        Dim rep = Function(st As Collection, k As String) CType(st("report")(k), ArrayList)
        Dim zs As Collection = CommonData._staffs("张三10" & Id1)
        ' 收入额 and 免税所得 (items 8 and 9 of the 扣缴报告表 line).
        Assert.Equal({"8000.00", "500.00"}, {rep(zs, "0101-0100")(8), rep(zs, "0101-0100")(9)})
        Assert.Equal({"150100.00", "200.00"}, {rep(zs, "0103-0100")(9), rep(zs, "0110-0100")(9)})
        Assert.Equal("300.00", rep(CommonData._statffWs("约翰20E12345678"), "0106-0100")(9))
    End Sub

    <Fact>
    Public Sub IncomeFormKnowsTheEnteredStaffAndTheirWage()
        ' Staff and a wage from the draft; in 职工收入明细 an annual bonus row, then the wage changed and saved, another.
        CommonData.fwjryLst.Add(New GsfwjInfo(T(Zhang)))
        CommonData.fwjZcgzLst.Add(New IncomeDetailRecord(T("0101|张三|10|" & Id1 & "|10000" & New String("|"c, 28)).Split(vbTab)))
        Dim bonus As New List(Of AnnualBonusRecord)
        Dim msgs = Ui.Run(Sub()
                              ' btn_brw2 does not return until IncomesInpForm closes, so the timer
                              ' does the work while the form is open.
                              Dim tm As New Timer With {.Interval = 100}
                              AddHandler tm.Tick, Sub()
                                                      Dim g = Application.OpenForms.OfType(Of IncomesInpForm).FirstOrDefault()
                                                      ' The timer waits until the form is open, then stops
                                                      ' so the work below runs once.
                                                      If g Is Nothing Then Return
                                                      tm.Stop()
                                                      ' A bonus created while the form is open reads the
                                                      ' staff's current wage, 10000 from the draft wage
                                                      ' row.
                                                      bonus.Add(New AnnualBonusRecord With {.PersonName = "张三", .IdType = "10", .IdNumber = Id1, .AnnualBonus = "24000"})
                                                      ' The temp list's wage is edited and saved, so the
                                                      ' second bonus must see 3000 rather than the draft's
                                                      ' 10000.
                                                      IncomesInpForm.FwjZcgzTempList(0).PayableSalary = "3000"
                                                      g.btn_zcgz_save.PerformClick()
                                                      bonus.Add(New AnnualBonusRecord With {.PersonName = "张三", .IdType = "10", .IdNumber = Id1, .AnnualBonus = "24000"})
                                                      ' Closing the form lets btn_brw2's click return.
                                                      g.Close()
                                                  End Sub
                              tm.Start()
                              Using f As New GsInputForm
                                  f.Show()
                                  f.btn_brw2.PerformClick()
                              End Using
                              tm.Dispose()
                          End Sub)
        Assert.Empty(msgs)
        ' Wage 10000 is over the 3500 deduction: difference 0, 24000 / 12 at 10 % − 105.
        Assert.Equal({"10000.00", "0.00", "2295.00"}, {bonus(0).MonthlyTaxableSalary, bonus(0).ExcessOverDeduction, bonus(0).TaxPayable})
        ' Wage 3000: (24000 − 500) / 12 at 10 % − 105.
        Assert.Equal({"3000.00", "-500.00", "2245.00"}, {bonus(1).MonthlyTaxableSalary, bonus(1).ExcessOverDeduction, bonus(1).TaxPayable})
    End Sub

    <Fact>
    Public Sub IncomeRowsForUnknownPersonAreReported()
        CommonData.fwjryLst.Add(New GsfwjInfo(T(Zhang)))
        ' The name and Id2 match no staff line; n trailing separators give each record family its
        ' field count.
        Dim row = Function(n As Integer, zjlx As String) T("x|王五|" & zjlx & "|" & Id2 & New String("|"c, n)).Split(vbTab)
        CommonData.fwjQnjjLst.Add(New AnnualBonusRecord(row(14, "10")))
        CommonData.fwjNtbcLst.Add(New EarlyRetirementCompensation(row(12, "10")))
        CommonData.fwjJchtLst.Add(New TerminationCompensationRecord(row(19, "10")))
        CommonData.fwjDbgryLst.Add(New SalesPackageWageRecord(row(18, "10")))
        CommonData.fwjGpqqLst.Add(New StockOptionExerciseIncome(row(10, "10")))
        CommonData.fwjFgzLst.Add(New NonSalaryIncomeRecord(row(16, "10")))
        CommonData.wjSrmxLst.Add(New ForeignTaxpayerIncome(row(33, "20")))
        ' Export shows no MsgBox here; the rule results go to errMsg and hasErr instead.
        Assert.Empty(Export())
        Assert.True(CommonData.hasErr)
        ' Each of the seven record families gives the unknown-person message once.
        Assert.Equal(7, CommonData.errMsg.Cast(Of String).Count(Function(m) m.Contains("姓名为王五的人员在员工信息表中不存在")))
    End Sub

    <Fact>
    Public Sub SamePersonOnTwoIncomeRowsIsReported()
        CommonData.fwjryLst.Add(New GsfwjInfo(T(Zhang))) : CommonData.wjryLst.Add(New GsWjryInfo(T(John)))
        Dim row = Function(n As Integer) T("x|张三|10|" & Id1 & New String("|"c, n)).Split(vbTab)
        ' Each family gets two identical rows for the same person.
        For i = 1 To 2
            CommonData.fwjQnjjLst.Add(New AnnualBonusRecord(row(14)))
            CommonData.fwjNtbcLst.Add(New EarlyRetirementCompensation(row(12)))
            CommonData.fwjJchtLst.Add(New TerminationCompensationRecord(row(19)))
            CommonData.fwjDbgryLst.Add(New SalesPackageWageRecord(row(18)))
            CommonData.fwjGpqqLst.Add(New StockOptionExerciseIncome(row(10)))
            CommonData.fwjZcgzLst.Add(New IncomeDetailRecord(row(31)))
            CommonData.fwjTzbfLst.Add(New GsGzmxFwjBfsr(row(9)))
            CommonData.fwjTshyLst.Add(New SpecialIndustryIncome(row(16)))
            CommonData.fwjZfnjLst.Add(New AnnuityWithholdingRecord(row(12)))
            CommonData.fwjFgzLst.Add(New NonSalaryIncomeRecord(row(16)))
            CommonData.wjSrmxLst.Add(New ForeignTaxpayerIncome(T(JohnIncome).Split(vbTab)))
        Next
        Assert.Empty(Export())
        Dim msgs = CommonData.errMsg.Cast(Of String)
        ' Nine of the eleven families share this message; the non-salary and foreign families have
        ' their own messages, checked below.
        Assert.Equal(9, msgs.Count(Function(m) m.Contains("第[1]行，证照号码为" & Id1 & "，姓名为张三的人员存在重复!")))
        Assert.Contains("【非工资薪金收入模板第[1]行，证照号码为" & Id1 & "，姓名为张三的人员明细项目存在重复】", msgs)
        Assert.Contains("【外籍纳税人收入明细模板：第[1]行所得项目明细存在重复】", msgs)
    End Sub

    <Fact>
    Public Sub StaffRowRulesAreReported()
        CommonData.fwjryLst.Add(New GsfwjInfo(T(Zhang)))
        ' A second staff line with the same identity number but a different name is reported as a
        ' duplicate number.
        CommonData.fwjryLst.Add(New GsfwjInfo(T(Zhang.Replace("张三", "李四"))))
        Assert.Empty(Export())
        Assert.Contains("【非外籍人员信息子模板：第[1]行证照号码存在重复】", CommonData.errMsg.Cast(Of String))
        ' 邮寄 with no address stops the export on its own.
        CommonData.fwjryLst = New BindingList(Of GsfwjInfo) From {New GsfwjInfo(T(Zhang.Replace("不需要", "邮寄")))}
        ' A valid wage row is added so that the address rule is the only one that can fail.
        CommonData.fwjZcgzLst.Add(New IncomeDetailRecord(T("0101|张三|10|" & Id1 & "|10000" & New String("|"c, 28)).Split(vbTab)))
        Assert.Empty(Export())
        Assert.Equal({"【非外籍人员信息子模板：第[0]行年度完税证明送达方式为邮寄时，完税证明邮寄地址列不能为空】"}, CommonData.errMsg.Cast(Of String))
        Assert.True(CommonData.hasErr)
    End Sub
End Class
