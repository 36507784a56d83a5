' Loads twelve income-detail worksheets through an ADODB connection, checks each row's values and
' arithmetic, and files the rows under the matching staff records in CommonData. load lists the
' sheets, opens the shared connection, calls income, and then compares each person's "0101" and
' "0118" rows. income normalises each row, maps drop-down text to codes, finds the staff record by
' the first three values and hands the row to calc. calc sets ReportCode and dispatches to
' calc1–calc12. Each calcN recomputes derived columns within dbl_diff, adds named summary fields
' and stores the row with an "ERRMSG" entry. Row problems are collected in CommonData.errMsg with
' CommonData.hasErr set, and processing goes on.
Imports ADODB
Imports System.Math
Imports System.DateTime


Public Class LoadIncomes
    Public Shared PendingIdNumbers As New Collection
    ''' <summary>
    ''' Distinct non-empty id numbers (v_row(3)) seen across all sheets except report code "12". The
    ''' number itself is the key, so Contains detects repeats. The collection is rebuilt at the
    ''' start of income.
    ''' </summary>
    Public Shared IncomeIdNumbers As New Collection
    ''' <summary>
    ''' Number of entries in IncomeIdNumbers. At the end of income it is compared with
    ''' CommonData.zgZjlen to flag staff who have no income row.
    ''' </summary>
    Public Shared IncomeIdCount As Integer
    Public Shared NonSalaryDetails As New Collection
    Public Shared _income As New Collection
    Public Shared NonSalaryTotals As New Collection
    '小于等于3500;
    Public Shared tax_base As String = "3500.00"
    '小于等于4800;
    Public Shared wj_tax_base As String = "4800.00"
    '0 - 0.009
    Public Shared dbl_diff As Double = 0.009
    ''' <summary>
    ''' Shared connection opened by load and used by income for every sheet, so it must be open
    ''' before income runs.
    ''' </summary>
    Public Shared _conn As ADODB.Connection
    ''' <summary>
    ''' Created fresh in load; supplies the worksheet name for each report code and the
    ''' TaxCollectionTypes lookup used in income.
    ''' </summary>
    Public Shared ConstModel As constModel

    ''' <summary>
    ''' Report code ("01" to "12") of the row being processed. calc sets it before dispatch, and
    ''' every calcN copies it into the stored row under "bbz", so calcN relies on being reached
    ''' through calc.
    ''' </summary>
    Public Shared ReportCode As String

    ''' <summary>
    ''' Builds the sheet list, runs income on the workbook, then cross-checks annuity rows per
    ''' staff. It returns income's result, which is True whenever income finishes, so callers must
    ''' read CommonData.hasErr to learn whether the data passed.
    ''' </summary>
    Public Shared Function load(ByVal fileName As String) As Boolean
        Dim sheets As New Collection
        Dim i As Integer
        Dim bbz As String
        Dim ret As Boolean

        ConstModel = New constModel
        ' Each entry holds the two-digit report code under "bbz" and the worksheet name under
        ' "name". Entries are added in order, so income can fetch sheet i by position. Example: i
        ' = 7 gives bbz "07".
        For i = 1 To 12
            Dim bSheet As New Collection
            bbz = Format(i, "00")
            bSheet.Add(bbz, "bbz")
            bSheet.Add(ConstModel.IncomeDetailIndicators(bbz), "name")
            sheets.Add(bSheet, CStr(i))
        Next
        ' The Finally below covers only the code after this call.
        _conn = OpenFile.getConnection(fileName, True)
        Try
        ret = income(sheets)
        Dim j As Integer
        ' Second pass over staff, after income has stored each person's rows in st("income"): the
        ' "0101" and "0118" rows of one person must agree on the over-standard annuity amount.
        For j = 1 To CommonData._staffs.Count
            If CommonData._staffs(j).Contains("income") Then
                Dim st As Object
                Dim v As Collection
                st = CommonData._staffs(j)("income")
                ' The empty defaults let the Count tests below treat a missing row as absent.
                v = New Collection
                If st.Contains("0101") Then
                    v = st("0101")
                End If
                Dim v3 As New Collection
                If st.Contains("0118") Then
                    v3 = st("0118")
                End If
                ' Three cases. If only "0118" is present, it is an error. If neither is present,
                ' there is nothing to compare. If "0101" is present, the rows are compared only
                ' when its column 10 is non-zero. Example: v(10) = "1200.00" with v3(17) =
                ' "1200.00" passes; with no "0118" row it is an error.
                If 0 = v.Count And Not (0 = v3.Count) Then
                    CommonData.errMsg.Add("【证照号码为" & v3(3) & "，姓名为" & v3(1) & "的人员, 填写了【缴费环节年金】模板，但未填写对应的【正常工资薪金】模板】")
                    CommonData.hasErr = True
                ElseIf (0 = v.Count And 0 = v3.Count) Then
                    Continue For
                Else
                    If 0 <> Val(v(10)) Then
                        If 0 = v3.Count Then
                            CommonData.errMsg.Add("【证照号码为" & v(3) & "，姓名为" & v(1) & "的人员, 填写了【正常工资薪金】模板的""超标准年金收入""，但未填写对应的【缴费环节年金】模板】")
                            CommonData.hasErr = True
                        Else
                            ' Column 17 of the "0118" row is the total that calc12 checks as
                            ' column 11 + column 16. It must match column 10 of the "0101" row
                            ' within dbl_diff.
                            If Abs(Val(v3(17)) - Val(v(10))) > dbl_diff Then
                                CommonData.errMsg.Add("【证照号码为" & v(3) & "，姓名为" & v(1) & "的人员, 【缴费环节年金】模板的""超标准年金收入""与【正常工资薪金】模板的""超标准年金收入""不一致】")
                                CommonData.hasErr = True
                            End If
                        End If
                    End If
                End If
            End If
        Next
        Finally
        ' The close is skipped when the connection is not open.
        If ObjectStateEnum.adStateOpen = _conn.State Then
            _conn.Close()
        End If
        End Try
        Return ret
    End Function

    'info 包含12个sheet页信息
    Public Shared Function income(ByVal info As Collection) As Boolean
        ' Reads the twelve sheets in order, validating and converting each row and filing it into
        ' the matching staff record. A sheet ends at the first row whose first three values are
        ' all empty or "0"; later rows of that sheet are not read. Errors name the sheet and row
        ' number, and processing continues.
        IncomeIdNumbers.Clear()
        IncomeIdNumbers = New Collection
        IncomeIdCount = 0
        Dim rs As Recordset = Nothing
        Dim sql As String
        Dim col As Integer
        Dim sheet As Collection = Nothing
        Dim bbz As Integer

        ' Here bbz is the integer 1–12, while sheet("bbz") is the two-digit string. The lookup
        ' checks inside the field loop use the integer; the later per-row checks use the string.
        For bbz = 1 To 12
            Dim rows As Integer
            sheet = info(bbz)
            ' Each sheet is read whole with SELECT * against the worksheet name followed by "$".
            ' col is the field count, so each row yields that many values in v_row.
            sql = "SELECT * FROM [" & sheet("name") & "$]"
            rs = _conn.Execute(sql)
            col = rs.Fields.Count
            ' CommonData.chkSht and CommonData.chkRows record the sheet and the row being worked
            ' on.
            CommonData.chkSht = sheet("name")
            ' rows is incremented before each record, so the first record is reported as row 2.
            rows = 1
            Dim sfz As New Collection
            While Not rs.EOF
                rows = rows + 1
                Dim v_row As New Collection
                Dim isBlank As Boolean = True
                Dim prets As Boolean = False
                ' For sheet "02" the first record (rows = 2) is skipped without any check.
                If "02".Equals(sheet("bbz")) And rows = 2 Then
                    rs.MoveNext()
                    Continue While
                End If
                Dim sdxm As String = ""
                Dim i As Integer
                ' Field index i is zero-based while v_row is one-based, so field i lands in
                ' v_row(i + 1); the calcN methods use the one-based positions. Example: field 2
                ' becomes v_row(3), the id number used for duplicates and messages.
                For i = 0 To col - 1
                    Dim value As String
                    value = rs.Fields(i).Value.ToString
                    If value Is Nothing Then
                        value = ""
                    End If
                    If value Is Nothing And Not IsNumeric(value) Then
                        value = ""
                    End If
                    ' Numeric values from field 3 onward are rounded to two decimals, with halves
                    ' rounded away from zero. Example: 1234.565 becomes 1234.57. Fields 0–2 keep
                    ' their text.
                    If i > 2 And IsNumeric(value) Then
                        value = CStr(Math.Round(CDbl(value), 2, MidpointRounding.AwayFromZero))
                    End If
                    value = value
                    ' Spaces, question marks and commas are removed, so "12,345.00" becomes
                    ' "12345.00" before the numeric checks in calcN.
                    value = Trim(value).Replace("?", "").Replace(",", "")
                    ' prets flags a row where any of the first three values is empty. isBlank
                    ' stays True only when all three are empty or "0", and that marks the end of
                    ' the sheet.
                    If Not prets And value = "" And i < 3 Then
                        prets = True
                    End If
                    If Not (value = "") And Not ("0".Equals(value)) And i < 3 Then
                        isBlank = False
                    End If
                    ' Field 1 (v_row(2)) is replaced by its mapped value when its text is a key of
                    ' TaxCollectionTypes. Unknown text is kept unchanged and raises no error.
                    If i = 1 And ConstModel.TaxCollectionTypes.Contains(value) Then
                        value = ConstModel.TaxCollectionTypes(value)
                    End If
                    '是否在华居住满五年
                    If 2 = bbz And 3 = i And Not ("".Equals(value)) Then
                        If CommonData.cons._htTF.Contains(value) Then
                            value = CommonData.cons._htTF(value)
                        Else
                            CommonData.errMsg.Add("【" & sheet("name") & "模板：第[" & rows & "]行" & Chr(34) & "是否在华居住满五年" & Chr(34) & "必须从下拉列表中选择】")
                            CommonData.hasErr = True
                        End If
                    End If
                    '所得项目
                    If 2 = bbz And 8 = i And Not ("".Equals(value)) Then
                        sdxm = value
                        If CommonData.cons.DeclarationItems.Contains(value) Then
                            value = CommonData.cons.DeclarationItems(value)
                        Else
                            CommonData.errMsg.Add("【" & sheet("name") & "模板：第[" & rows & "]行" & Chr(34) & "所得项目" & Chr(34) & "必须从下拉列表中选择】")
                            CommonData.hasErr = True
                        End If
                    End If
                    '项目明细
                    If 2 = bbz And 9 = i And Not ("".Equals(value)) Then

                        If CommonData.cons.DeclarationItemDetails.Contains(value & "-" & sdxm) Then
                            value = CommonData.cons.DeclarationItemDetails(value & "-" & sdxm)
                        Else
                            CommonData.errMsg.Add("【" & sheet("name") & "模板：第[" & rows & "]行" & Chr(34) & "项目明细" & Chr(34) & "必须从下拉列表中选择】")
                            CommonData.hasErr = True
                        End If
                    End If
                    '支付方式
                    If 8 = bbz And 3 = i And Not ("".Equals(value)) Then
                        If CommonData.cons.PaymentMethods.Contains(value) Then
                            sdxm = value
                            value = CommonData.cons.PaymentMethods(value)
                        Else
                            CommonData.errMsg.Add("【" & sheet("name") & "模板：第[" & rows & "]行" & Chr(34) & "支付方式" & Chr(34) & "必须从下拉列表中选择】")
                            CommonData.hasErr = True
                        End If
                    End If
                    '所得项目
                    If 11 = bbz And 4 = i And Not ("".Equals(value)) Then
                        sdxm = value
                        If CommonData.cons.DeclarationItems.Contains(value) Then
                            value = CommonData.cons.DeclarationItems(value)
                        Else
                            CommonData.errMsg.Add("【" & sheet("name") & "模板：第[" & rows & "]行" & Chr(34) & "所得项目" & Chr(34) & "必须从下拉列表中选择】")
                            CommonData.hasErr = True
                        End If
                    End If
                    '项目明细
                    If 11 = bbz And 5 = i And Not ("".Equals(value)) Then
                        If CommonData.cons.DeclarationItemDetails.Contains(value & "-" & sdxm) Then
                            value = CommonData.cons.DeclarationItemDetails(value & "-" & sdxm)
                        Else
                            CommonData.errMsg.Add("【" & sheet("name") & "模板：第[" & rows & "]行" & Chr(34) & "项目明细" & Chr(34) & "必须从下拉列表中选择】")
                            CommonData.hasErr = True
                        End If
                    End If
                    v_row.Add(value)
                Next
                ' A blank row stops the sheet with Exit While, which still reaches rs.Close.
                If isBlank Then
                    Exit While
                Else
                    '模板行数
                    CommonData.chkRows = rows
                    If prets Then
                        CommonData.errMsg.Add("【" & sheet("name") & "模板：第[" & rows & "]行，前三列均不能为空】")
                        CommonData.hasErr = True
                    End If
                    Dim zjhm As String = v_row(3)
                    ' Duplicate id numbers are rejected within one sheet, except on sheets "02"
                    ' and "11", where one person may have several rows told apart by detail code
                    ' in calc2 and calc11. sfz is new for each sheet, so the same id on different
                    ' sheets is accepted.
                    If sheet("bbz") <> "02" And sheet("bbz") <> "11" Then
                        If sfz.Contains(zjhm) Then
                            CommonData.errMsg.Add("【" & sheet("name") & "模板：第[" & rows & "]行，有重复的证件号码】")
                            CommonData.hasErr = True
                        Else
                            '本地人员信息
                            Dim itemVal As New Collection
                            itemVal.Add(v_row(3), "zjhm")
                            sfz.Add(itemVal, zjhm)
                        End If
                    End If
                    zjhm = v_row(3)
                    ' Sheet "12" rows do not count toward IncomeIdCount, just as calc skips
                    ' CommonData.srZjlen for that code.
                    If Not "".Equals(zjhm) And sheet("bbz") <> "12" And Not IncomeIdNumbers.Contains(zjhm) Then
                        IncomeIdNumbers.Add(zjhm, zjhm)
                        IncomeIdCount = IncomeIdCount + 1
                    End If
                    '对收入明细进行计算
                    Dim key As Object
                    Dim isLocal As Boolean = True
                    Dim st As New Collection

                    ' Staff are keyed by the concatenation of the first three values. Sheet "02"
                    ' looks in CommonData._statffWs and every other sheet looks in
                    ' CommonData._staffs; a key found only in the other collection gives its own
                    ' error.
                    key = v_row(1) & v_row(2) & v_row(3)
                    If "02".Equals(sheet("bbz")) Then
                        isLocal = False
                        If CommonData._statffWs.Contains(key) Then
                            st = CommonData._statffWs(key)
                            isLocal = False
                            CommonData._statffWs.Remove(key)
                        Else
                            If CommonData._staffs.Contains(key) Then
                                CommonData.errMsg.Add("【" & sheet("name") & "模板第[" & rows & "]行，只能填写外籍人员相关信息】")
                                CommonData.hasErr = True
                            Else
                                CommonData.errMsg.Add("【" & sheet("name") & "模板第[" & rows & "]行，证照号码为" & v_row(3) & "，姓名为" & v_row(1) & "的人员在员工信息表中不存在】")
                                CommonData.hasErr = True
                            End If
                        End If
                    Else
                        If CommonData._staffs.Contains(key) Then
                            st = CommonData._staffs(key)
                            ' The record is taken out here and added back under the same key after
                            ' calc, so it moves to the end of its collection. If the key is in
                            ' neither collection, st stays a new empty Collection and is still
                            ' added under that key.
                            CommonData._staffs.Remove(key)
                        Else
                            If CommonData._statffWs.Contains(key) Then
                                CommonData.errMsg.Add("【" & sheet("name") & "模板第[" & rows & "]行，只能填写非外籍人员相关信息】")
                                CommonData.hasErr = True
                            Else
                                CommonData.errMsg.Add("【" & sheet("name") & "模板第[" & rows & "]行，证照号码为" & v_row(3) & "，姓名为" & v_row(1) & "的人员在员工信息表中不存在】")
                                CommonData.hasErr = True
                            End If
                        End If
                    End If
                    ' st("income") is the per-person collection that the calcN methods fill, keyed
                    ' by item code; it is created the first time it is needed.
                    If Not (st.Contains("income")) Then
                        st.Add(New Collection, "income")
                    End If
                    Dim v_income As Collection = New Collection
                    'v06 特殊行业
                    If sheet("bbz") = "06" Then
                        ' Characters 5–6 of CommonData.SSSQ_Q are read as the month, and a value
                        ' above 2 fails. Example: "03" gives 3 > 2, so it is an error.
                        Dim month As Object = CommonData.SSSQ_Q.Substring(5, 2)
                        If 1 * month > 2 Then
                            CommonData.errMsg.Add("【特殊行业全年工薪收入子模板只能每年一、二月份填报】")
                            CommonData.hasErr = True
                        End If

                        If st.Contains("basicInfo") Then
                            ' basicInfo(11) is compared with fixed text. When st has no basicInfo,
                            ' as for an unknown person, the check is skipped.
                            If Not "特殊行业人员".Equals(st("basicInfo")(11)) Then
                                CommonData.errMsg.Add("【" & sheet("name") & "模板第[" & rows & "]行，证照号码为" & v_row(3) & "，姓名为" & v_row(1) & "的人员不是""特殊行业人员""】")
                                CommonData.hasErr = True
                            End If
                        End If
                    End If
                    '报表为 09 时，要求员工信息中雇佣方式为“包干人员”
                    If sheet("bbz") = "09" And st.Contains("basicInfo") Then
                        If st("basicInfo")(11) <> "包干人员" Then
                            CommonData.errMsg.Add("【" & sheet("name") & "模板第[" & rows & "]行，证照号码为" & v_row(3) & "，姓名为" & v_row(1) & "的人员不是""包干人员""】")
                            CommonData.hasErr = True
                        End If
                    End If
                    Dim address As String = ""
                    If st.Contains("basicInfo") Then
                        ' basicInfo(18) is passed to calc as cm; only calc11 uses it, comparing it
                        ' with r(4).
                        address = st("basicInfo")(18)
                    End If
                    '允许扣除的税费：只适用劳务报酬所得、特许权使用费所得、财产租赁所得、财产转让所得项目
                    If sheet("bbz") = "11" Then
                        If IsNumeric(v_row(9)) Then
                            If v_row(9) > 0 And v_row(5) <> "0400" And v_row(5) <> "0600" And v_row(5) <> "0800" And v_row(5) <> "0900" Then
                                CommonData.errMsg.Add("【" & sheet("name") & "模板第[" & rows & "]行，允许扣除的税费：只适用劳务报酬所得、特许权使用费所得、财产租赁所得、财产转让所得项目】")
                                CommonData.hasErr = True
                            End If
                        End If
                        ' calc returns the income collection itself, not the row, so v_row now
                        ' refers to st("income"). Removing and re-adding it under "income" keeps
                        ' the same object, and v_row("ERRMSG") below reads the message calc left
                        ' for this row.
                        v_row = calc(st("income"), sheet, v_row, address)
                        st.Remove("income")
                        st.Add(v_row, "income")
                    Else
                        v_row = calc(st("income"), sheet, v_row, address)
                        st.Remove("income")
                        st.Add(v_row, "income")
                    End If
                    ' isLocal is False only for sheet "02", so the record returns to the
                    ' collection it came from.
                    If Not isLocal Then
                        CommonData._statffWs.Add(st, key)
                    Else
                        CommonData._staffs.Add(st, key)
                    End If
                    If Not ("".Equals(v_row("ERRMSG"))) Then
                        CommonData.errMsg.Add("【" & sheet("name") & "模板第[" & rows & "]行:" & v_row("ERRMSG") & "】")
                        CommonData.hasErr = True
                    End If
                End If
                rs.MoveNext()
            End While
            rs.Close()

        Next
        ' Each distinct id from sheets other than "12" counts once; the run is flagged when that
        ' count differs from CommonData.zgZjlen.
        If (IncomeIdCount <> CommonData.zgZjlen) Then
            CommonData.errMsg.Add("【没有完全填写所有员工的收入明细数据】")
            CommonData.hasErr = True
        End If
        ' True whenever the loop finishes; row errors show only through CommonData.hasErr.
        income = True
    End Function

    ''' <summary>
    ''' Dispatches one row to a calcN method by report code. s is the person's income collection, r
    ''' the sheet entry, t the row and cm the value for calc11. The result is s with the row stored
    ''' and a new "ERRMSG" entry.
    ''' </summary>
    Public Shared Function calc(ByVal s As Collection, ByVal r As Collection, ByVal t As Collection, ByVal cm As String) As Collection
        Dim rs As Collection = Nothing
        ' The previous row's message is removed first because each calcN adds "ERRMSG" with Add,
        ' which fails on a key that already exists.
        If s.Contains("ERRMSG") Then
            s.Remove("ERRMSG")
        End If
        ' ReportCode must be set before dispatch because each calcN copies it into the row.
        ReportCode = r("bbz")
        If "12" <> ReportCode Then
            CommonData.srZjlen = CommonData.srZjlen + 1
        End If

        Select Case CInt(r("bbz"))
            Case 1
                rs = calc1(s, t)
            Case 2
                rs = calc2(s, t)
            Case 3
                rs = calc3(s, t)
            Case 4
                rs = calc4(s, t)
            Case 5
                rs = calc5(s, t)
            Case 6
                rs = calc6(s, t)
            Case 7
                rs = calc7(s, t)
            Case 8
                rs = calc8(s, t)
            Case 9
                rs = calc9(s, t)
            Case 10
                rs = calc10(s, t)
            Case 11
                rs = calc11(s, t, cm)
            Case 12
                rs = calc12(s, t)
        End Select
        calc = rs
    End Function

    ''' <summary>
    ''' Returns a message naming each column from begin to last (one-based row positions) that is
    ''' non-empty and non-numeric, or numeric and negative. Empty cells pass because Val("") is 0.
    ''' Columns whose number, as text, is a key in ex are skipped. Example: bad columns 5 and 9
    ''' build "、第5列、第9列"; the leading separator is then dropped.
    ''' </summary>
    Public Shared Function checkNum(ByRef r As Collection, ByVal begin As Integer, ByVal last As Integer, Optional ByRef ex As Collection = Nothing) As String
        Dim i As Integer
        Dim ret As String = ""
        Dim err As Boolean = False
        For i = begin To last
            If Not ex Is Nothing AndAlso ex.Contains(i) Then
                Continue For
            End If
            If Not ("".Equals(r(i))) And Not (IsNumeric(r(i))) Then
                err = True
                ret = ret & "、第" & CStr(i) & "列"
            Else
                If Val(r(i)) < 0 Then
                    err = True
                    ret = ret & "、第" & CStr(i) & "列"
                End If
            End If
        Next
        If Not ("".Equals(ret)) Then
            ret = vbNewLine & ret.Substring(1, ret.Length - 1) & "存在非数字或者负数." & vbNewLine
        End If
        Return IIf(err, ret, "")
    End Function

    ''' <summary>
    ''' Returns num1 − num2, floored at zero. Example: 5000 and 3500 give 1500; 3000 and 3500 give
    ''' 0.
    ''' </summary>
    Public Shared Function taxSubstract(ByVal num1 As Double, ByVal num2 As Double) As Double
        taxSubstract = 0
        If num1 > num2 Then
            taxSubstract = num1 - num2
        End If
    End Function

    ''' <summary>
    ''' Checks the rate sl and the quick deduction sskcs against CommonData.getTaxRat and
    ''' CommonData.getSSKCS for the base nse, each within dbl_diff. Returns one line per mismatch,
    ''' or an empty string.
    ''' </summary>
    Public Shared Function chkSLSSKCS(ByRef nse As Double, ByRef sl As Double, ByRef sskcs As Double)
        Dim ret As String = ""
        If Abs(CommonData.getTaxRat(nse) - sl) > dbl_diff Then
            ret = vbNewLine & "税率计算有误"
        End If
        If Abs(CommonData.getSSKCS(nse) - sskcs) > dbl_diff Then
            ret = ret & vbNewLine & "速算扣除数计算有误"
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Same checks, using CommonData.getWjTaxRate and CommonData.getWjSSKCS, which also take the
    ''' item code sdx; the base nse is passed as text.
    ''' </summary>
    Public Shared Function chkWJ_SLSSKCS(ByVal sdx As String, ByRef nse As String, ByRef sl As Double, ByRef sskcs As Double)
        Dim ret As String = ""
        If Abs(CommonData.getWjTaxRate(sdx, nse) - sl) > dbl_diff Then
            ret = vbNewLine & "税率计算有误"
        End If
        If Abs(CommonData.getWjSSKCS(sdx, nse) - sskcs) > dbl_diff Then
            ret = ret & vbNewLine & "速算扣除数计算有误"
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Checks a "01" row and stores it under "0101". Income is the sum of columns 4–11 and exempt
    ''' income the sum of columns 12–22. Column 25 must equal max(income − exempt − column 23 −
    ''' 3500, 0). Example: income 10000, exempt 500 and column 23 = 1000 give 8500 − 3500 = 5000.
    ''' </summary>
    Public Shared Function calc1(ByVal s As Collection, ByVal r As Collection) As Collection
        Dim errMsg As String = ""
        Dim i As Object
        'check num
        errMsg = checkNum(r, 4, 31)
        ' On a format error the row is stored without the named summary fields, and the arithmetic
        ' checks are skipped.
        If Not ("".Equals(errMsg)) Then
            With s
                If Not (s.Contains("0101")) Then
                    s.Add(r, "0101")
                End If
                s.Add(errMsg, "ERRMSG")
            End With
            calc1 = s
            Exit Function
        End If

        Dim sre As Double
        sre = 0
        For i = 4 To 11
            sre = sre + Val(r(i))
        Next
        r.Add(Format(sre, "0.00"), "SRE")
        Dim mssre As Double
        mssre = 0
        For i = 12 To 22
            mssre = mssre + Val(r(i))
        Next
        r.Add(Format(mssre, "0.00"), "MSSRE")
        r.Add("0.0", "YXKCSF")
        '检查税率表
        If Abs(Val(r(24)) - Val(tax_base)) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "工资薪金法定扣除标准不是3500"
        End If
        r.Add(tax_base, "FYKCBZ")
        r.Add(Format(Val(r(23)), "0.00"), "ZYKCJZE")
        If Abs(taxSubstract(sre - mssre - Val(r(23)), Val(tax_base)) - Val(r(25))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "应纳税所得额计算有误"
        End If
        errMsg = errMsg & chkSLSSKCS(Val(r(25)), Val(r(26)), Val(r(27)))
        r.Add(Format(Val(r(25)), "0.00"), "YNSSDE")
        r.Add(Format(Val(r(26)), "0.00"), "SL")
        r.Add(Format(Val(r(27)), "0.00"), "SSKCS")
        ' Column 28 = column 25 × column 26 − column 27. Example: 5000 × 0.1 − 100 = 400.
        If Abs(Val(r(25)) * Val(r(26)) - Val(r(27)) - Val(r(28))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "应扣缴税额计算有误"
        End If
        r.Add(Format(Val(r(28)), "0.00"), "YKJSE")
        r.Add(Format(Val(r(29)), "0.00"), "PZJMSE")
        ' Column 31 must equal column 28 minus columns 29 and 30.
        If Abs(Val(r(28)) - Val(r(29)) - Val(r(30)) - Val(r(31))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "实际扣缴税额计算有误"
        End If
        r.Add(Format(Val(r(31)), "0.00"), "SJKJSE")
        r.Add(ReportCode, "bbz")
        With s
            ' If this person already has "0101", the earlier row stays and this one is not stored;
            ' no duplicate message is added.
            If Not (s.Contains("0101")) Then
                s.Add(r, "0101")
            End If
            s.Add(errMsg, "ERRMSG")
        End With
        calc1 = s
    End Function

    ''' <summary>
    ''' Checks a "02" row keyed by its detail code r(10), so one person may have several rows.
    ''' Columns 9–11 and 24–25 are outside the numeric checks. Income is column 16 + column 17, and
    ''' exempt income is columns 18–20. When r(10) is "0115", the 4800 base check and the rate check
    ''' are skipped.
    ''' </summary>
    Public Shared Function calc2(ByVal s As Collection, ByVal r As Collection) As Collection
        Dim errMsg As String = ""
        Dim i As Object
        'check
        errMsg = checkNum(r, 5, 8)
        errMsg = errMsg & checkNum(r, 12, 23)
        errMsg = errMsg & checkNum(r, 26, 33)
        If Not ("".Equals(errMsg)) Then
            With s
                If Not (s.Contains(r(10))) Then
                    s.Add(r, r(10))
                Else
                    errMsg = errMsg & vbNewLine & "明细项目存在重复"
                End If
                s.Add(errMsg, "ERRMSG")
            End With
            calc2 = s
            Exit Function
        End If
        Dim sre As Double
        sre = Val(r(16)) + Val(r(17))
        r.Add(Format(sre, "0.00"), "SRE")

        Dim mssre As Double
        mssre = 0
        For i = 18 To 20
            mssre = mssre + Val(r(i))
        Next
        r.Add(Format(Val(mssre), "0.00"), "MSSRE")
        r.Add(Format(Val(r(21)), "0.00"), "YXKCSF")
        If Not "0115".Equals(r(10)) And Abs(Val(r(22)) - Val(wj_tax_base)) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "工资薪金法定扣除标准不是4800"
        End If

        r.Add(Format(Val(r(22)), "0.00"), "FYKCBZ")
        r.Add(Format(Val(r(23)), "0.00"), "ZYKCJZE")
        r.Add(Format(Val(r(27)), "0.00"), "YNSSDE")
        If Not "0115".Equals(r(10)) Then
            errMsg = errMsg & chkWJ_SLSSKCS(r(9), r(27), Val(r(28)), Val(r(29)))
        End If
        r.Add(Format(Val(r(28)), "0.00"), "SL")
        r.Add(Format(Val(r(29)), "0.00"), "SSKCS")
        ' Column 30 = column 27 × column 28 − column 29, and column 33 = column 30 − column 31 −
        ' column 32.
        If Abs(Val(r(27)) * Val(r(28)) - Val(r(29)) - Val(r(30))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "应扣缴税额计算有误"
        End If
        r.Add(Format(Val(r(30)), "0.00"), "YKJSE")
        r.Add(Format(Val(r(31)), "0.00"), "PZJMSE")
        If Abs(Val(r(30)) - Val(r(31)) - Val(r(32)) - Val(r(33))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "实际扣缴税额计算有误"
        End If
        r.Add(Format(Val(r(33)), "0.00"), "SJKJSE")
        r.Add(ReportCode, "bbz")
        With s
            ' A second row with the same detail code is not stored and adds a duplicate message
            ' instead.
            If Not (s.Contains(r(10))) Then
                s.Add(r, r(10))
            Else
                errMsg = errMsg & vbNewLine & "明细项目存在重复"
            End If
            s.Add(errMsg, "ERRMSG")
        End With
        calc2 = s
    End Function

    ''' <summary>
    ''' Checks a "03" row stored under "0108". Columns 8 and 9 must both equal max(column 6 − column
    ''' 7, 0). Example: 800 and 300 give 500 in each. Most summary fields are fixed at "0.0".
    ''' </summary>
    Public Shared Function calc3(ByVal s As Collection, ByVal r As Collection) As Collection
        Dim errMsg As String = ""
        'check num
        errMsg = checkNum(r, 4, 9)
        If Not ("".Equals(errMsg)) Then
            With s
                If Not (s.Contains("0108")) Then
                    s.Add(r, "0108")
                End If
                s.Add(errMsg, "ERRMSG")
            End With
            calc3 = s
            Exit Function
        End If
        r.Add(Format(Val(r(4)), "0.00"), "SRE")
        r.Add("0.0", "MSSRE")
        r.Add("0.0", "YXKCSF")
        r.Add("0.0", "FYKCBZ")
        r.Add("0.0", "ZYKCJZE")
        r.Add("0.0", "YNSSDE")
        r.Add("0.0", "SL")
        r.Add("0.0", "SSKCS")
        '8列=6列-7列
        If Abs(taxSubstract(Val(r(6)), Val(r(7))) - Val(r(8))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "应扣缴税额计算有误"
        End If
        r.Add(Format(Val(r(8)), "0.00"), "YKJSE")
        r.Add("0.0", "PZJMSE")
        If Abs(taxSubstract(Val(r(6)), Val(r(7))) - Val(r(9))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "实际扣缴税额计算有误"
        End If
        r.Add(Format(Val(r(9)), "0.00"), "SJKJSE")
        r.Add(ReportCode, "bbz")
        With s
            If Not (s.Contains("0108")) Then
                s.Add(r, "0108")
            End If
            s.Add(errMsg, "ERRMSG")
        End With
        calc3 = s
    End Function

    '提前退休一次性取得工资
    Public Shared Function calc4(ByVal s As Collection, ByVal r As Collection) As Collection
        ' Checks a "04" row stored under "0104". Column 7 must be max(column 4 / column 5 − column
        ' 6, 0), and column 10 = column 5 × (column 7 × column 8 − column 9). Example: 60000 over
        ' 10 months with base 3500 gives 6000 − 3500 = 2500.
        Dim errMsg As String = ""
        'check num
        errMsg = checkNum(r, 4, 12)
        If Not ("".Equals(errMsg)) Then
            With s
                If Not (s.Contains("0104")) Then
                    s.Add(r, "0104")
                End If
                s.Add(errMsg, "ERRMSG")
            End With
            calc4 = s
            Exit Function
        End If

        '（4）5列=非零值
        If 0 >= Val(r(5)) Then
            errMsg = errMsg & vbNewLine & "办理提前退休手续至法定退休年龄的实际月份数不可以为空或者小于0的数"
        End If
        r.Add(Format(Val(r(4)), "0.00"), "SRE")
        r.Add("0.0", "MSSRE")
        r.Add("0.0", "YXKCSF")
        If Abs(Val(r(6)) - Val(tax_base)) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "工资薪金法定扣除标准有误"
        End If
        r.Add(tax_base, "FYKCBZ")
        r.Add("0.0", "ZYKCJZE")
        If Abs(taxSubstract(Val(r(4)) / Val(r(5)), Val(r(6))) - Val(r(7))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "确定适用税率的基数计算有误"
        End If
        r.Add(Format(Val(r(7)), "0.00"), "YNSSDE")
        errMsg = errMsg & chkSLSSKCS(Val(r(7)), Val(r(8)), Val(r(9)))
        r.Add(Format(Val(r(8)), "0.00"), "SL")
        r.Add(Format(Val(r(9)), "0.00"), "SSKCS")
        If Abs(Val(r(5)) * (Val(r(7)) * Val(r(8)) - Val(r(9))) - Val(r(10))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "应扣缴税额计算有误"
        End If
        r.Add(Format(Val(r(10)), "0.00"), "YKJSE")
        r.Add(Format(Val(r(11)), "0.00"), "PZJMSE")
        If Abs(Val(r(10)) - Val(r(11)) - Val(r(12))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "实际扣缴税额计算有误"
        End If
        r.Add(Format(Val(r(12)), "0.00"), "SJKJSE")
        r.Add(ReportCode, "bbz")
        With s
            If Not (s.Contains("0104")) Then
                s.Add(r, "0104")
            End If
            s.Add(errMsg, "ERRMSG")
        End With
        calc4 = s
    End Function

    ''' <summary>
    ''' Checks a "05" row stored under "0103". Column 10 = column 4 minus columns 5–9. Column 12
    ''' must equal column 11 capped at 12, compared exactly. Column 14 = column 10 / column 12 −
    ''' column 13 when column 10 exceeds column 12 × column 13, otherwise 0. Example: 100000 − 10000
    ''' = 90000; 15 years give 12; 90000 / 12 − 3500 = 4000.
    ''' </summary>
    Public Shared Function calc5(ByVal s As Collection, ByVal r As Collection) As Collection
        Dim errMsg As String = ""
        Dim i As Object
        'check num
        errMsg = checkNum(r, 4, 18)
        If Not ("".Equals(errMsg)) Then
            With s
                If Not (s.Contains("0103")) Then
                    s.Add(r, "0103")
                End If
                s.Add(errMsg, "ERRMSG")
            End With
            calc5 = s
            Exit Function
        End If
        r.Add(Format(Val(r(4)), "0.00"), "SRE")
        Dim xskcxj As Double
        xskcxj = 0
        For i = 5 To 9
            xskcxj = xskcxj + Val(r(i))
        Next
        Dim byskcxj As Double
        byskcxj = Val(r(4)) - xskcxj
        If Abs(byskcxj - Val(r(10))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "补偿所得计算有误"
        End If
        If 0 >= Val(r(11)) Or 0 >= Val(r(12)) Then
            errMsg = errMsg & vbNewLine & "实际工作年限、法定参与计税的工作年限不可以为空或者小于0的数"
        End If

        Dim aw As Object
        aw = IIf(Val(r(11)) < 12, Val(r(11)), 12)
        If Val(r(12)) <> aw Then
            errMsg = errMsg & vbNewLine & "法定参与计税的工作年限计算有误"
        End If
        r.Add(Format(xskcxj, "0.00"), "MSSRE")
        r.Add("0.0", "YXKCSF")
        If Abs(Val(r(13)) - Val(tax_base)) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "工资薪金法定扣除标准有误"
        End If
        r.Add("3500.00", "FYKCBZ")
        r.Add("0.0", "ZYKCJZE")
        If 0 >= (Val(r(10)) - Val(r(12)) * Val(r(13))) Then
            If Abs(0 - Val(r(14))) > dbl_diff Then
                errMsg = errMsg & vbNewLine & "确定适用税率的基数计算有误"
            End If
        ElseIf Abs(Val(r(10)) / Val(r(12)) - Val(r(13)) - Val(r(14))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "确定适用税率的基数计算有误"
        End If
        r.Add(Format(Val(r(14)), "0.00"), "YNSSDE")

        errMsg = errMsg & chkSLSSKCS(Val(r(14)), Val(r(15)), Val(r(16)))

        r.Add(Format(Val(r(15)), "0.00"), "SL")
        r.Add(Format(Val(r(16)), "0.00"), "SSKCS")
        ' Column 17 = (column 14 × column 15 − column 16) × column 12, and column 19 = column 17 −
        ' column 18.
        If Abs((Val(r(14)) * Val(r(15)) - Val(r(16))) * Val(r(12)) - Val(r(17))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "应扣缴税额计算有误"
        End If
        r.Add(Format(Val(r(17)), "0.00"), "YKJSE")
        r.Add(Format(Val(r(18)), "0.00"), "PZJMSE")
        If Abs(Val(r(17)) - Val(r(18)) - Val(r(19))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "实际扣缴税额计算有误"
        End If
        r.Add(Format(Val(r(19)), "0.00"), "SJKJSE")
        r.Add(ReportCode, "bbz")
        With s
            If Not (s.Contains("0103")) Then
                s.Add(r, "0103")
            End If
            s.Add(errMsg, "ERRMSG")
        End With
        calc5 = s
    End Function

    '特殊行业全年工薪收入子模板
    Public Shared Function calc6(ByVal s As Collection, ByVal r As Collection) As Collection
        ' Checks a "06" row stored under "0105". Column 7 = column 4 − column 5 − column 6, and
        ' column 9 = max(column 7 / 12 − column 8, 0). Column 12 = (column 9 × column 10 − column
        ' 11) × 12, column 14 = column 12 − column 13, and column 16 = column 14 − column 15.
        ' Example: column 7 = 60000 gives 5000 − 3500 = 1500.
        Dim errMsg As String = ""
        'check num
        errMsg = checkNum(r, 4, 16)
        If Not ("".Equals(errMsg)) Then
            With s
                If Not (s.Contains("0105")) Then
                    s.Add(r, "0105")
                End If
                s.Add(errMsg, "ERRMSG")
            End With
            calc6 = s
            Exit Function
        End If
        r.Add(Format(Val(r(4)), "0.00"), "SRE")
        r.Add(Format(Val(r(5)), "0.00"), "MSSRE")
        r.Add("0.0", "YXKCSF")
        If Abs(Val(r(8)) - Val(tax_base)) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "工资薪金法定扣除标准有误"
        End If
        r.Add(tax_base, "FYKCBZ")
        If Abs(Val(r(4)) - Val(r(5)) - Val(r(6)) - Val(r(7))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "预缴期间应纳税所得汇总计算有误"
        End If
        r.Add(Format(Val(r(6)), "0.00"), "ZYKCJZE")
        If Abs(taxSubstract(Val(r(7)) / 12, Val(r(8))) - Val(r(9))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "确定适用税率的基数计算有误"
        End If
        If Abs((Val(r(9)) * Val(r(10)) - Val(r(11))) * 12 - Val(r(12))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "全年应纳税额计算有误"
        End If

        r.Add(Format(Val(r(9)), "0.00"), "YNSSDE")
        errMsg = errMsg & chkSLSSKCS(Val(r(9)), Val(r(10)), Val(r(11)))
        r.Add(Format(Val(r(10)), "0.00"), "SL")
        r.Add(Format(Val(r(11)), "0.00"), "SSKCS")
        If Abs(Val(r(12)) - Val(r(13)) - Val(r(14))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "应扣缴税额计算有误"
        End If
        r.Add(Format(Val(r(14)), "0.00"), "YKJSE")
        r.Add(Format(Val(r(15)), "0.00"), "PZJMSE")
        If Abs(Val(r(14)) - Val(r(15)) - Val(r(16))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "实际扣缴税额计算有误"
        End If
        r.Add(Format(Val(r(16)), "0.00"), "SJKJSE")
        r.Add(ReportCode, "bbz")
        With s
            If Not (s.Contains("0105")) Then
                s.Add(r, "0105")
            End If
            s.Add(errMsg, "ERRMSG")
        End With
        calc6 = s
    End Function

    ''' <summary>
    ''' Checks a "07" row stored under "0102". Columns 7 and 8 are left out of checkNum because
    ''' column 7 may be negative. Column 7 must be numeric and at most dbl_diff, and when negative
    ''' it must equal column 5 − 3500. Column 8 = (column 4 + column 7) / 12 and column 9 =
    ''' max(column 4 + column 7, 0). Example: 24000 with column 5 = 2500 gives column 7 = −1000,
    ''' column 8 = 1916.67 and column 9 = 23000.
    ''' </summary>
    Public Shared Function calc7(ByVal s As Collection, ByVal r As Collection) As Collection
        Dim errMsg As String = ""
        Dim ex As New Collection
        ex.Add(7, CStr(7))
        ex.Add(8, CStr(8))

        errMsg = checkNum(r, 4, 14, ex)
        If Not (IsNumeric(r(7))) Then
            errMsg = errMsg & vbNewLine & "7列当月正常工资薪金所得减法定扣除标准的差额应该为小于等于0的数字"
        ElseIf Val(r(7)) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "7列当月正常工资薪金所得减法定扣除标准的差额计算有误"
        ElseIf Val(r(7)) < 0 And Abs(Val(r(5)) - 3500.0 - Val(r(7))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "7列当月正常工资薪金所得减法定扣除标准的差额计算有误"
        End If

        ' Errors in column 7 also take this early exit, so the row is stored without summary
        ' fields.
        If Not ("".Equals(errMsg)) Then
            With s
                If Not (s.Contains("0102")) Then
                    s.Add(r, "0102")
                End If
                s.Add(errMsg, "ERRMSG")
            End With
            calc7 = s
            Exit Function
        End If
        r.Add(Format(Val(r(4)), "0.00"), "SRE")
        r.Add("0.0", "MSSRE")
        r.Add("0.0", "YXKCSF")
        If Abs(Val(r(6)) - Val(tax_base)) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "工资薪金法定扣除标准有误"
        End If
        r.Add(tax_base, "FYKCBZ")
        r.Add("0.0", "ZYKCJZE")
        If Abs((Val(r(4)) + Val(r(7))) / 12 - Val(r(8))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "确定税率的基数计算有误"
        End If
        Dim yns As Double
        yns = 0
        If Val(r(4)) + Val(r(7)) > 0 Then
            yns = Val(r(4)) + Val(r(7))
        End If
        If Abs(yns - Val(r(9))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "应纳税所得额计算有误"
        End If
        r.Add(Format(Val(r(9)), "0.00"), "YNSSDE")
        ' The rate is checked against the monthly base in column 8, while the tax uses the full
        ' amount in column 9.
        errMsg = errMsg & chkSLSSKCS(Val(r(8)), Val(r(10)), Val(r(11)))
        r.Add(Format(Val(r(10)), "0.00"), "SL")
        r.Add(Format(Val(r(11)), "0.00"), "SSKCS")
        If Abs(Val(r(9)) * Val(r(10)) - Val(r(11)) - Val(r(12))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "应扣缴税额计算有误"
        End If
        r.Add(Format(Val(r(12)), "0.00"), "YKJSE")
        r.Add(Format(Val(r(13)), "0.00"), "PZJMSE")
        If Abs(Val(r(12)) - Val(r(13)) - Val(r(14))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "实际扣缴税额计算有误"
        End If
        r.Add(Format(Val(r(14)), "0.00"), "SJKJSE")
        r.Add(ReportCode, "bbz")
        With s
            If Not (s.Contains("0102")) Then
                s.Add(r, "0102")
            End If
            s.Add(errMsg, "ERRMSG")
        End With
        calc7 = s
    End Function

    ''' <summary>
    ''' Checks an "08" row stored under "0114". zl = column 7 / column 6 when column 6 is positive,
    ''' otherwise 0. Column 8 = max(column 5 × (1 − zl), 0). Example: 36000 with column 6 = 10 and
    ''' column 7 = 2 gives zl 0.2 and 28800.
    ''' </summary>
    Public Shared Function calc8(ByVal s As Collection, ByVal r As Collection) As Collection
        Dim errMsg As String = ""
        'check num
        errMsg = checkNum(r, 5, 12)
        If Not ("".Equals(errMsg)) Then
            With s
                If Not (s.Contains("0114")) Then
                    s.Add(r, "0114")
                End If
                s.Add(errMsg, "ERRMSG")
            End With
            calc8 = s
            Exit Function
        End If

        ' An empty payment method is written straight to CommonData.errMsg, not to the row
        ' message.
        If "".Equals(r(4)) Then
            CommonData.errMsg.Add(errMsg & vbNewLine & """支付方式""不可以为空】")
            CommonData.hasErr = True
        End If

        r.Add(Format(Val(r(5)), "0.00"), "SRE")
        r.Add("0.0", "MSSRE")
        r.Add("0.0", "YXKCSF")
        r.Add("0.0", "FYKCBZ")
        r.Add("0.0", "ZYKCJZE")
        Dim zl As Double = 0.0
        If 0 < Val(r(6)) Then
            zl = (Val(r(7)) / Val(r(6)))
        End If

        If Val(r(5)) * (1 - zl) > 0 Then
            If Abs(Val(r(5)) * (1 - zl) - Val(r(8))) > dbl_diff Then
                errMsg = errMsg & vbNewLine & "应纳税所得额计算有误"
            End If
        Else
            If Abs(0 - Val(r(8))) > dbl_diff Then
                errMsg = errMsg & vbNewLine & "应纳税所得额计算有误"
            End If
        End If

        r.Add(Format(Val(r(8)), "0.00"), "YNSSDE")

        ' The payment-method code r(4) sets the period: "20" gives 1, "30" gives 3, and "40" and
        ' "50" give 12. The rate is checked on column 8 / period, and column 11 must equal (that
        ' base × column 9 − column 10) × period. Any other code leaves both at 0, so column 11
        ' must be 0. Example: 28800 with "30" gives a base of 9600.
        Dim nse As Double = 0
        Dim period As Integer = 0
        If "20".Equals(r(4)) Then
            nse = Val(r(8))
            period = 1
        ElseIf "30".Equals(r(4)) Then
            nse = Val(r(8)) / 3
            period = 3
        ElseIf "40".Equals(r(4)) Then
            nse = Val(r(8)) / 12
            period = 12
        ElseIf "50".Equals(r(4)) Then
            nse = Val(r(8)) / 12
            period = 12
        End If
        errMsg = errMsg & chkSLSSKCS(nse, Val(r(9)), Val(r(10)))
        r.Add(Format(Val(r(9)), "0.00"), "SL")
        r.Add(Format(Val(r(10)), "0.00"), "SSKCS")
        If Abs((nse * Val(r(9)) - Val(r(10))) * period - Val(r(11))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "应扣缴税额计算有误"
        End If
        r.Add(Format(Val(r(11)), "0.00"), "YKJSE")
        r.Add("0.00", "PZJMSE")
        ' Column 12 must equal column 11; PZJMSE is fixed at "0.00".
        If Abs(Val(r(11)) - Val(r(12))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "实际扣缴税额计算有误"
        End If
        r.Add(Format(Val(r(12)), "0.00"), "SJKJSE")
        r.Add(ReportCode, "bbz")
        With s
            If Not (s.Contains("0114")) Then
                s.Add(r, "0114")
            End If
            s.Add(errMsg, "ERRMSG")
        End With
        calc8 = s
    End Function

    ''' <summary>
    ''' Checks a "09" row stored under "0110". After the numeric check, only the rate and quick
    ''' deduction for column 14 are verified. Income is column 6 and exempt income is columns 7–11;
    ''' the other fields are copied as entered.
    ''' </summary>
    Public Shared Function calc9(ByVal s As Collection, ByVal r As Collection) As Collection
        Dim errMsg As String = ""
        Dim i As Object
        'check num
        errMsg = checkNum(r, 4, 18)
        If Not ("".Equals(errMsg)) Then
            With s
                If Not (s.Contains("0110")) Then
                    s.Add(r, "0110")
                End If
                s.Add(errMsg, "ERRMSG")
            End With
            calc9 = s
            Exit Function
        End If
        r.Add(Format(Val(r(6)), "0.00"), "SRE")
        Dim mssre As Double = 0
        For i = 7 To 11
            mssre = mssre + Val(r(i))
        Next
        r.Add(Format(mssre, "0.00"), "MSSRE")
        r.Add("0.0", "YXKCSF")
        r.Add(tax_base, "FYKCBZ")
        r.Add(Format(Val(r(12)), "0.00"), "ZYKCJZE")
        r.Add(Format(Val(r(14)), "0.00"), "YNSSDE")
        errMsg = errMsg & chkSLSSKCS(Val(r(14)), Val(r(15)), Val(r(16)))
        r.Add(Format(Val(r(15)), "0.00"), "SL")
        r.Add(Format(Val(r(16)), "0.00"), "SSKCS")
        r.Add(Format(Val(r(17)), "0.00"), "YKJSE")
        r.Add(Format(Val(r(18)), "0.00"), "SJKJSE")
        r.Add("0.00", "PZJMSE")
        r.Add(ReportCode, "bbz")
        With s
            If Not (s.Contains("0110")) Then
                s.Add(r, "0110")
            End If
            s.Add(errMsg, "ERRMSG")
        End With
        calc9 = s
    End Function

    ''' <summary>
    ''' Checks a "10" row stored under "0112". Only the rate and quick deduction for column 6 are
    ''' verified; columns 9 and 10 are copied as entered.
    ''' </summary>
    Public Shared Function calc10(ByVal s As Collection, ByVal r As Collection) As Collection
        Dim errMsg As String = ""
        'check num
        errMsg = checkNum(r, 4, 10)
        If Not ("".Equals(errMsg)) Then
            With s
                If Not (s.Contains("0112")) Then
                    s.Add(r, "0112")
                End If
                s.Add(errMsg, "ERRMSG")
            End With
            calc10 = s
            Exit Function
        End If
        r.Add(Format(Val(r(4)), "0.00"), "SRE")
        r.Add("0.0", "MSSRE")
        r.Add("0.0", "YXKCSF")
        r.Add("0.0", "FYKCBZ")
        r.Add("0.0", "ZYKCJZE")
        r.Add(Format(Val(r(6)), "0.00"), "YNSSDE")
        errMsg = errMsg & chkSLSSKCS(Val(r(6)), Val(r(7)), Val(r(8)))
        r.Add(Format(Val(r(7)), "0.00"), "SL")
        r.Add(Format(Val(r(8)), "0.00"), "SSKCS")
        r.Add(Format(Val(r(9)), "0.00"), "YKJSE")
        r.Add(Format(Val(r(10)), "0.00"), "SJKJSE")
        r.Add("0.00", "PZJMSE")
        r.Add(ReportCode, "bbz")
        With s
            If Not (s.Contains("0112")) Then
                s.Add(r, "0112")
            End If
            s.Add(errMsg, "ERRMSG")
        End With
        calc10 = s
    End Function

    ''' <summary>
    ''' Checks an "11" row keyed by its detail code r(6). r(4) must equal cm, and the rate checks
    ''' use the item code r(5) with the base r(11). Column 14 = column 11 × column 12 − column 13,
    ''' and column 16 = column 14 − column 15.
    ''' </summary>
    Public Shared Function calc11(ByVal s As Collection, ByVal r As Collection, ByVal cm As String) As Collection
        Dim ts As New Collection
        Dim errMsg As String
        errMsg = ""
        'check num
        errMsg = checkNum(r, 7, 16)
        'cm 工作单位
        If Not ("".Equals(errMsg)) Then
            With s
                ' On a format error a repeated detail code is dropped without a duplicate message;
                ' the full path below adds one.
                If Not (s.Contains(r(6))) Then
                    s.Add(r, r(6))
                End If
                s.Add(errMsg, "ERRMSG")
            End With
            calc11 = s
            Exit Function
        End If

        ' When the person has no basicInfo, cm is "", so only an empty r(4) passes.
        If Not (r(4).Equals(cm)) Then
            errMsg = errMsg & vbNewLine & "工作单位有误"
        End If
        r.Add(Format(Val(r(7)), "0.00"), "SRE")
        r.Add("0.0", "MSSRE")
        r.Add(Format(Val(r(9)), "0.00"), "YXKCSF")
        r.Add(Format(Val(r(8)), "0.00"), "FYKCBZ")
        r.Add(Format(Val(r(10)), "0.00"), "ZYKCJZE")
        r.Add(Format(Val(r(11)), "0.00"), "YNSSDE")
        errMsg = errMsg & chkWJ_SLSSKCS(r(5), r(11), Val(r(12)), Val(r(13)))
        r.Add(Format(Val(r(12)), "0.00"), "SL")
        r.Add(Format(Val(r(13)), "0.00"), "SSKCS")
        If Abs(Val(r(11)) * Val(r(12)) - Val(r(13)) - Val(r(14))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "应扣缴税额计算有误"
        End If
        r.Add(Format(Val(r(14)), "0.00"), "YKJSE")
        r.Add(Format(Val(r(15)), "0.00"), "PZJMSE")
        If Abs(Val(r(14)) - Val(r(15)) - Val(r(16))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "实际扣缴税额计算有误"
        End If
        r.Add(Format(Val(r(16)), "0.00"), "SJKJSE")
        r.Add(ReportCode, "bbz")
        With s
            If Not (s.Contains(r(6))) Then
                s.Add(r, r(6))
            Else
                errMsg = errMsg & vbNewLine & "明细项目存在重复"
            End If
            s.Add(errMsg, "ERRMSG")
        End With
        calc11 = s
    End Function

    '缴费环节年金
    Public Shared Function calc12(ByVal s As Collection, ByVal r As Collection) As Collection
        ' Checks a "12" row stored under "0118"; its column 17 is what load compares with column
        ' 10 of the "0101" row. Column 4 must be non-zero, column 7 = column 5 + column 6, and
        ' column 10 = column 8 × column 9.
        Dim errMsg As String = ""
        'check num
        errMsg = checkNum(r, 4, 17)
        If Not ("".Equals(errMsg)) Then
            With s
                If Not (s.Contains("0118")) Then
                    s.Add(r, "0118")
                End If
                s.Add(errMsg, "ERRMSG")
            End With
            calc12 = s
            Exit Function
        End If

        If 0 = Val(r(4)) Then
            errMsg = errMsg & vbNewLine & "本期单位为全体职工缴纳年金总额不允许为空或零"
        End If
        '（5）7列＝5列+6列
        If Abs(Val(r(5)) + Val(r(6)) - Val(r(7))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "年金合计计算有误"
        End If
        '（6）10列=9列*8列
        If Abs(Val(r(9)) * Val(r(8)) - Val(r(10))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "单位按国家规定标准缴付年金总额计算有误"
        End If
        ' When column 4 exceeds column 10, column 11 = column 5 / column 4 × (column 4 − column
        ' 10); otherwise column 11 must be 0. Example: total 100000, standard 80000 and share 5000
        ' give 5000 / 100000 × 20000 = 1000.
        If Val(r(4)) - Val(r(10)) > dbl_diff Then
            If Abs(Val(r(5)) / Val(r(4)) * (Val(r(4)) - Val(r(10))) - Val(r(11))) > dbl_diff Then
                errMsg = errMsg & vbNewLine & "职工个人应缴纳个人所得税的年金分摊金额计算有误"
            End If
        ElseIf Abs(Val(r(11)) - 0) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "职工个人应缴纳个人所得税的年金分摊金额额计算有误"
        End If
        '（7）15列=12列*14列
        If Val(r(13)) - Val(r(12)) > dbl_diff Then
            If Abs(Val(r(12)) * Val(r(14)) - Val(r(15))) > dbl_diff Then
                errMsg = errMsg & vbNewLine & "国家规定个人缴付年金标准额计算有误"
            End If
        ElseIf Abs(Val(r(13)) * Val(r(14)) - Val(r(15))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "国家规定个人缴付年金标准额计算有误"
        End If
        '（8）16列=6列-15列 17列=11列+16列
        If Val(r(6)) - Val(r(15)) > dbl_diff Then
            If Abs(Val(r(6)) - Val(r(15)) - Val(r(16))) > dbl_diff Then
                errMsg = errMsg & vbNewLine & "个人交付年金的应纳税所得额计算有误"
            End If
        ElseIf Abs(Val(r(16)) - 0) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "个人交付年金的应纳税所得额计算有误"
        End If
        If Abs(Val(r(17)) - (Val(r(11)) + Val(r(16)))) > dbl_diff Then
            errMsg = errMsg & vbNewLine & "超标准年金收入计算有误"
        End If
        ' Only SRE carries a value; all tax fields are fixed at zero for this report.
        r.Add(Format(Val(r(17)), "0.00"), "SRE")
        r.Add("0.0", "MSSRE")
        r.Add("0.0", "YXKCSF")
        r.Add("0.0", "FYKCBZ")
        r.Add("0.0", "ZYKCJZE")
        r.Add("0.00", "YNSSDE")
        r.Add("0.00", "SL")
        r.Add("0.00", "SSKCS")
        r.Add("0.00", "YKJSE")
        r.Add("0.00", "SJKJSE")
        r.Add("0.00", "PZJMSE")
        r.Add(ReportCode, "bbz")
        With s
            If Not (s.Contains("0118")) Then
                s.Add(r, "0118")
            End If
            s.Add(errMsg, "ERRMSG")
        End With
        calc12 = s
    End Function

End Class
