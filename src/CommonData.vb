Imports System.ComponentModel
Imports System.Globalization
Imports System.Text.RegularExpressions

'个税端共享数据
Public Module CommonData
    '纳税人及所属时期（yyyy-MM-dd）
    Public nsrsbh As String = ""
    Public nsrmc As String = ""
    Public SSSQ_Q As String = ""
    Public SSSQ_Z As String = ""

    '错误信息及进度
    Public errMsg As New ArrayList
    Public hasErr As Boolean = False
    Public chkSht As String = ""
    Public chkRows As Integer = 0

    '人员：键为 姓名 & 证照类型代码 & 证照号码
    Public _staffs As New Collection
    Public _statffWs As New Collection
    Public srMxLst As New Collection
    Public zgZjlen As Integer = 0
    Public srZjlen As Integer = 0
    Public bgZjlen As Integer = 0
    Public bgZjlens As Integer = 0
    Public bgZjhm As New Collection

    '代码表
    Public cons As New constModel

    '界面录入的列表
    Public fwjryLst As New BindingList(Of GsfwjInfo)
    Public wjryLst As New BindingList(Of GsWjryInfo)
    Public fwjZcgzLst As New BindingList(Of IncomeDetailRecord)
    Public wjSrmxLst As New BindingList(Of ForeignTaxpayerIncome)
    Public fwjTzbfLst As New BindingList(Of GsGzmxFwjBfsr)
    Public fwjNtbcLst As New BindingList(Of EarlyRetirementCompensation)
    Public fwjJchtLst As New BindingList(Of TerminationCompensationRecord)
    Public fwjTshyLst As New BindingList(Of SpecialIndustryIncome)
    Public fwjQnjjLst As New BindingList(Of AnnualBonusRecord)
    Public fwjZfnjLst As New BindingList(Of AnnuityWithholdingRecord)
    Public fwjJfnjLst As New BindingList(Of AnnuityIncomeRecord)
    Public fwjDbgryLst As New BindingList(Of SalesPackageWageRecord)
    Public fwjGpqqLst As New BindingList(Of StockOptionExerciseIncome)
    Public fwjFgzLst As New BindingList(Of NonSalaryIncomeRecord)

    '导出内容（每段末尾留一个空元素，Join 后以换行结束）及行数
    Public str As String() = {}
    Public strW As String() = {}
    Public srmx As String() = {}
    Public bgb As String() = {}
    ''' <summary>
    ''' Set by getZgList, getSrList and getBgList from the line count before toArr appends the
    ''' trailing empty element, so each count is the real number of data rows.
    ''' </summary>
    Public zgChkRow As Integer = 0
    Public zgwChkRow As Integer = 0
    Public srChkRow As Integer = 0
    Public bgChkRow As Integer = 0

    '工资薪金月度税率表：上限、税率、速算扣除数
    Private ReadOnly gzTax(,) As Double = {{1500, 0.03, 0}, {4500, 0.1, 105}, {9000, 0.2, 555}, {35000, 0.25, 1005},
                                           {55000, 0.3, 2755}, {80000, 0.35, 5505}, {Double.MaxValue, 0.45, 13505}}
    '劳务报酬税率表
    Private ReadOnly lwTax(,) As Double = {{20000, 0.2, 0}, {50000, 0.3, 2000}, {Double.MaxValue, 0.4, 7000}}

    Public Function validateSSSQ(ByVal date1 As Date, ByVal date2 As Date) As Boolean
        ' Or evaluates all three tests. DateSerial with day 0 of the following month yields the
        ' last day of date2's month, so a period ending on the 30th of a 31-day month fails, as
        ' does one starting on any day but the 1st.
        If date1.Day <> 1 Or DateSerial(date2.Year, date2.Month + 1, 0).Day <> date2.Day Or date2 < date1 Then
            MsgBox("所属时期填写不正确！")
            Return False
        End If
        ' The shared period is overwritten only after validation passes; a rejected pair leaves
        ' the previous SSSQ_Q and SSSQ_Z in place.
        SSSQ_Q = date1.ToString("yyyy-MM-dd")
        SSSQ_Z = date2.ToString("yyyy-MM-dd")
        Return True
    End Function

    '每次校验前清空；纳税人、录入列表和代码表保留
    Public Sub clearInit()
        ' Each collection is replaced rather than cleared, so any other reference to the old
        ' objects keeps the previous run's contents.
        errMsg = New ArrayList
        hasErr = False
        chkSht = ""
        chkRows = 0
        _staffs = New Collection
        _statffWs = New Collection
        srMxLst = New Collection
        bgZjhm = New Collection
        zgZjlen = 0 : srZjlen = 0 : bgZjlen = 0 : bgZjlens = 0
        str = {} : strW = {} : srmx = {} : bgb = {}
        zgChkRow = 0 : zgwChkRow = 0 : srChkRow = 0 : bgChkRow = 0
    End Sub

    '数字检查：空值返回""不提示；非数字或不合要求时提示并返回""
    Private Function chk(ByVal v As Object, ByVal ok As Func(Of Double, Boolean), ByVal msg As String) As String
        ' Nothing and DBNull are treated like an empty cell, and surrounding spaces are dropped
        ' before parsing.
        Dim s As String = If(v Is Nothing OrElse IsDBNull(v), "", CStr(v).Trim())
        If "".Equals(s) Then Return ""
        Dim d As Double
        ' Invariant culture with NumberStyles.Float accepts a sign, a dot decimal point and an
        ' exponent but no thousands separator, so "1,000" is reported as not a number.
        If Not Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then
            MsgBox("该值必须是数字！")
            Return ""
        End If
        ' The rule is checked only after parsing succeeds. chkNum passes a rule that is always
        ' true, so its empty message is never shown.
        If Not ok(d) Then MsgBox(msg) : Return ""
        ' The trimmed input text is returned, not a reformatted number: "1e3" comes back as "1e3",
        ' and chkPosInteger accepts "3.0" and returns "3.0".
        Return s
    End Function
    Public Function chkNum(ByVal v As Object) As String
        Return chk(v, Function(d) True, "")
    End Function
    Public Function chkPosNum(ByVal v As Object) As String
        Return chk(v, Function(d) d >= 0, "该值不能为负数！")
    End Function
    Public Function chkPosInteger(ByVal v As Object) As String
        Return chk(v, Function(d) d >= 0 And d = Math.Floor(d), "该值必须是非负整数！")
    End Function
    Public Function chkNegNum(ByVal v As Object) As String
        Return chk(v, Function(d) d <= 0, "该值必须是零或负数！")
    End Function

    '邮政编码：空或6位数字
    Public Function chkYb(ByVal v As String) As Boolean
        ' Nothing or an empty string counts as valid, so the postcode is optional; anything else
        ' must be exactly six digits.
        If v Is Nothing OrElse "".Equals(v) OrElse Regex.IsMatch(v, "^\d{6}$") Then Return True
        MsgBox("邮政编码必须是6位数字！")
        Return False
    End Function

    '居民身份证：15位数字，或17位数字加校验码（GB 11643），出生日期有效
    Public Function isID(ByVal s As String) As Boolean
        If s Is Nothing Then Return False
        Dim birth As String
        If Regex.IsMatch(s, "^\d{15}$") Then
            ' A 15-digit number carries a six-digit birth date from offset 6 with no century, so
            ' "19" is prefixed before the date check.
            birth = "19" & s.Substring(6, 6)
        ElseIf Regex.IsMatch(s, "^\d{17}[\dXx]$") Then
            Dim w() As Integer = {7, 9, 10, 5, 8, 4, 2, 1, 6, 3, 7, 9, 10, 5, 8, 4, 2}
            Dim sum As Integer = 0
            For i As Integer = 0 To 16
                ' AscW minus 48 turns each digit character into its value, which is multiplied by
                ' its positional weight.
                sum += (AscW(s(i)) - 48) * w(i)
            Next
            ' The weighted sum mod 11 indexes the check-character string, and ToUpper lets a
            ' lowercase x match the X there.
            If "10X98765432"(sum Mod 11) <> Char.ToUpper(s(17)) Then Return False
            birth = s.Substring(6, 8)
        Else
            Return False
        End If
        Dim d As Date
        ' Exact yyyyMMdd parsing rejects impossible dates such as month 13, and a birth date after
        ' today also fails.
        Return Date.TryParseExact(birth, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, d) AndAlso d <= Today
    End Function

    Public Function isChCharecter(ByVal s As String) As Boolean
        ' Requires one or more characters in the basic CJK range, optionally joined by single
        ' middle dots; a leading, trailing or doubled dot fails.
        Return s IsNot Nothing AndAlso Regex.IsMatch(s, "^[\u4e00-\u9fa5]+(·[\u4e00-\u9fa5]+)*$")
    End Function

    Private Function num(ByVal v As Object) As Double
        ' Val reads only the leading numeric part, so "12abc" gives 12 and non-numeric text gives
        ' 0.
        Return If(v Is Nothing OrElse IsDBNull(v), 0, Val(v))
    End Function
    ''' <summary>
    ''' Zero or negative amounts give 0. Otherwise the first row whose bound is at least the amount
    ''' supplies column col: an amount of 5000 passes the 1500 and 4500 rows and stops at the 9000
    ''' row, giving rate 0.2 and deduction 555.
    ''' </summary>
    Private Function taxRow(ByVal t(,) As Double, ByVal v As Object, ByVal col As Integer) As Double
        Dim x As Double = num(v)
        If x <= 0 Then Return 0
        For i As Integer = 0 To t.GetUpperBound(0)
            If x <= t(i, 0) Then Return t(i, col)
        Next
        Return 0
    End Function
    '工资薪金税率（小数）和速算扣除数，按月应纳税所得额
    Public Function getTaxRat(ByVal v As Object) As Double
        Return taxRow(gzTax, v, 1)
    End Function
    Public Function getSSKCS(ByVal v As Object) As Double
        Return taxRow(gzTax, v, 2)
    End Function
    '按所得项目：0100 工资薪金表，0400 劳务报酬表，其他 20%
    Public Function getWjTaxRate(ByVal sdxm As String, ByVal v As Object) As Double
        If "0100".Equals(sdxm) Then Return taxRow(gzTax, v, 1)
        If "0400".Equals(sdxm) Then Return taxRow(lwTax, v, 1)
        ' Income items other than 0100 and 0400 get a flat 20% rate when the amount is positive,
        ' and getWjSSKCS gives them no deduction.
        Return If(num(v) > 0, 0.2, 0)
    End Function
    Public Function getWjSSKCS(ByVal sdxm As String, ByVal v As Object) As Double
        If "0100".Equals(sdxm) Then Return taxRow(gzTax, v, 2)
        If "0400".Equals(sdxm) Then Return taxRow(lwTax, v, 2)
        Return 0
    End Function

    '人员某项收入的合计金额，缺项为0
    Public Function getJe(ByVal staff As Collection, ByVal mxdm As String, ByVal key As String) As Double
        ' A staff entry is expected to hold an "income" collection keyed by detail code, each
        ' holding amounts by key; any missing level gives 0 rather than an error.
        If staff Is Nothing OrElse Not staff.Contains("income") Then Return 0
        Dim inc As Collection = staff("income")
        If Not inc.Contains(mxdm) OrElse Not TypeOf inc(mxdm) Is Collection Then Return 0
        If Not inc(mxdm).Contains(key) Then Return 0
        ' Rounds to two decimals away from zero, so 0.125 becomes 0.13.
        Return Math.Round(Val(inc(mxdm)(key)), 2, MidpointRounding.AwayFromZero)
    End Function

    '单元格日期转为 yyyy-MM-dd；空或非日期为""
    Public Function dateFormat(ByVal fld As Object) As String
        ' fld is late-bound, so any object with a Value member works; a typed Date is formatted
        ' directly and text is parsed with IsDate under the current culture.
        Dim v As Object = fld.Value
        If v Is Nothing OrElse IsDBNull(v) Then Return ""
        If TypeOf v Is Date Then Return CDate(v).ToString("yyyy-MM-dd")
        Dim s As String = CStr(v).Trim()
        If "".Equals(s) OrElse Not IsDate(s) Then Return ""
        Return CDate(s).ToString("yyyy-MM-dd")
    End Function

    Private Function toArr(ByVal lst As List(Of String)) As String()
        ' This appends to the caller's list, which is why callers read Count before calling toArr.
        lst.Add("")
        Return lst.ToArray()
    End Function
    Private Function basicLines(ByVal staffs As Collection) As List(Of String)
        Dim lst As New List(Of String)
        For Each st As Collection In staffs
            ' Staff entries without "basicInfo" add no line, so zgChkRow can be smaller than the
            ' staff count.
            If st.Contains("basicInfo") Then lst.Add(Join(CType(st("basicInfo"), ArrayList).ToArray(), vbTab))
        Next
        Return lst
    End Function
    '职工信息
    Public Sub getZgList()
        Dim a = basicLines(_staffs), b = basicLines(_statffWs)
        zgChkRow = a.Count : zgwChkRow = b.Count
        str = toArr(a) : strW = toArr(b)
    End Sub

    '收入明细：行首为明细代码（同各记录类 ToString），后接模板各列
    Public Sub getSrList()
        Dim dm As New Collection
        ' Each entry is "key:code"; key "05" maps to "0103". Keys 07 and 02 both map to 0102.
        ' Collection.Add throws on a duplicate key, so every two-character key must stay unique.
        For Each kv In {"01:0101", "03:0108", "04:0104", "05:0103", "06:0105", "07:0102", "08:0114", "09:0110", "10:0112", "12:0118", "02:0102"}
            dm.Add(kv.Substring(3), kv.Substring(0, 2))
        Next
        Dim lst As New List(Of String)
        For Each staffs As Collection In {_staffs, _statffWs}
            For Each st As Collection In staffs
                ' Both staff collections are walked, non-foreign first, so all non-foreign rows
                ' come before foreign rows in srmx.
                If Not st.Contains("income") Then Continue For
                For Each r In st("income")
                    ' The income collection also holds non-Collection values, which are not
                    ' records and are skipped.
                    If Not TypeOf r Is Collection Then Continue For
                    ' bbz is formatted to two digits so it matches the table keys: 5 becomes "05".
                    ' A non-numeric bbz makes CInt throw.
                    Dim bbz As String = Format(CInt(r("bbz")), "00")
                    Dim cells As New List(Of String)
                    ' A bbz missing from the table falls back to the record's sixth item as the
                    ' leading code.
                    cells.Add(If(dm.Contains(bbz), dm(bbz), r(6)))
                    ' Items 1 to Count minus 12 are exported and the last twelve are left out. A
                    ' 40-item record yields 28 cells after the code, and a record of twelve or
                    ' fewer items yields the code alone.
                    For i As Integer = 1 To r.Count - 12
                        cells.Add(CStr(r(i)))
                    Next
                    lst.Add(String.Join(vbTab, cells))
                Next
            Next
        Next
        srChkRow = lst.Count
        srmx = toArr(lst)
    End Sub

    '扣缴报告表
    Public Sub getBgList()
        Dim lst As New List(Of String)
        For Each staffs As Collection In {_staffs, _statffWs}
            For Each st As Collection In staffs
                If Not st.Contains("report") Then Continue For
                ' Every entry in "report" must be an ArrayList, or the loop's cast throws.
                For Each r As ArrayList In st("report")
                    lst.Add(Join(r.ToArray(), vbTab))
                Next
            Next
        Next
        bgChkRow = lst.Count
        bgb = toArr(lst)
    End Sub

    '读取 FileExport.saveGsInfo 保存的文件
    Public Sub readGsTmpFile(ByVal path As String)
        ' The file holds Base64 text that decodes to GBK-encoded bytes. Every list is then
        ' replaced, so grids bound to the old lists keep their old rows until rebound.
        Dim text As String = System.Text.Encoding.GetEncoding("GBK").GetString(Convert.FromBase64String(IO.File.ReadAllText(path)))
        fwjryLst = New BindingList(Of GsfwjInfo) : wjryLst = New BindingList(Of GsWjryInfo)
        fwjZcgzLst = New BindingList(Of IncomeDetailRecord) : wjSrmxLst = New BindingList(Of ForeignTaxpayerIncome)
        fwjTzbfLst = New BindingList(Of GsGzmxFwjBfsr) : fwjNtbcLst = New BindingList(Of EarlyRetirementCompensation)
        fwjJchtLst = New BindingList(Of TerminationCompensationRecord) : fwjTshyLst = New BindingList(Of SpecialIndustryIncome)
        fwjQnjjLst = New BindingList(Of AnnualBonusRecord) : fwjZfnjLst = New BindingList(Of AnnuityWithholdingRecord)
        fwjJfnjLst = New BindingList(Of AnnuityIncomeRecord) : fwjDbgryLst = New BindingList(Of SalesPackageWageRecord)
        fwjGpqqLst = New BindingList(Of StockOptionExerciseIncome) : fwjFgzLst = New BindingList(Of NonSalaryIncomeRecord)
        Dim sec As Integer = 0
        For Each line As String In text.Split(Chr(10))
            ' Each "$" line starts the next section: 0 is non-foreign staff, 1 foreign staff, 2
            ' income details. Lines in any later section are read but stored nowhere.
            If "$".Equals(line) Then sec += 1 : Continue For
            ' Blank lines, including the empty piece after a final newline, are skipped without
            ' changing the section.
            If "".Equals(line) Then Continue For
            If sec = 0 Then
                fwjryLst.Add(New GsfwjInfo(line))
            ElseIf sec = 1 Then
                wjryLst.Add(New GsWjryInfo(line))
            ElseIf sec = 2 Then
                ' Fields are tab-separated, and the first field is the detail code that picks the
                ' record class.
                Dim p As String() = line.Split(vbTab)
                Select Case p(0)
                    Case "0101" : fwjZcgzLst.Add(New IncomeDetailRecord(p))
                    Case "0102" '外籍收入明细与全年一次性奖金同用0102，按列数区分
                        If p.Length >= 34 Then wjSrmxLst.Add(New ForeignTaxpayerIncome(p)) Else fwjQnjjLst.Add(New AnnualBonusRecord(p))
                    Case "0108" : fwjTzbfLst.Add(New GsGzmxFwjBfsr(p))
                    Case "0104" : fwjNtbcLst.Add(New EarlyRetirementCompensation(p))
                    Case "0103" : fwjJchtLst.Add(New TerminationCompensationRecord(p))
                    Case "0105" : fwjTshyLst.Add(New SpecialIndustryIncome(p))
                    Case "0114" : fwjZfnjLst.Add(New AnnuityWithholdingRecord(p))
                    Case "0118" : fwjJfnjLst.Add(New AnnuityIncomeRecord(p))
                    Case "0110" : fwjDbgryLst.Add(New SalesPackageWageRecord(p))
                    Case "0112" : fwjGpqqLst.Add(New StockOptionExerciseIncome(p))
                    ' Any code not listed above, whatever its value, becomes a non-salary income
                    ' record.
                    Case Else : fwjFgzLst.Add(New NonSalaryIncomeRecord(p))
                End Select
            End If
        Next
    End Sub

    Public Function getGsConst() As gsConstModel
        Return gsConstModel.getGsConst()
    End Function
End Module
