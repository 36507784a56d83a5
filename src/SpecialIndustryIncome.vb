' Stores one person's annual wage-income tax row, with each amount kept as a two-decimal string.
' Setting one of the three income-side inputs starts a chain of private methods. The chain derives
' taxable income, a monthly base, a rate and quick deduction, the annual tax, the difference from
' tax already paid, and the final amount after relief. checkData validates the row against shared
' CommonData registries and records its errors there. saveInfo and saveReportsInfo write the row
' into the matching staff entry, and ToString and the array constructor share one tab-separated
' field order.
Imports System.Text

Public Class SpecialIndustryIncome

    Private _XM As String
    Private _ZJLX As String
    Private _ZJHM As String
    Private _YJSRHZ As String
    Private _YJBZSHZ As String
    Private _YJKCJZHZ As String
    Private _YJYNSSDEHZ As String
    ''' <summary>
    ''' Starts from the shared constant in gsConstModel, and the array constructor or the
    ''' DeductionStandard setter replaces it.
    ''' </summary>
    Private _KCBZ As String = gsConstModel.getGsConst()._FWJ_KCBZ
    Private _SYSLJS As String
    Private _SL As String
    Private _SSKCS As String
    Private _QNYNSE As String
    Private _QNYJSE As String
    Private _YKJSE As String
    Private _PZJMSE As String
    Private _SJKJSE As String
    ''' <summary>
    ''' Assigned the Boolean True, so VB stores the string "True", and isDel returns it as is.
    ''' </summary>
    Private _isDel As String = True
    ''' <summary>
    ''' Table label that begins every error message built in checkData.
    ''' </summary>
    Private tabNm As String = "特殊行业全年工薪收入汇算"

    Sub New()
    End Sub

    ''' <summary>
    ''' Reads indexes 1 to 16 and skips index 0, matching ToString, whose output begins with the
    ''' "0105" tag. Splitting that output on tabs therefore gives an array this constructor accepts.
    ''' Derived amounts are taken as given and not recomputed, and an array shorter than 17 elements
    ''' throws.
    ''' </summary>
    Sub New(ByVal param() As String)
        _XM = param(1)
        _ZJLX = param(2)
        _ZJHM = param(3)
        _YJSRHZ = param(4)
        _YJBZSHZ = param(5)
        _YJKCJZHZ = param(6)
        _YJYNSSDEHZ = param(7)
        _KCBZ = param(8)
        _SYSLJS = param(9)
        _SL = param(10)
        _SSKCS = param(11)
        _QNYNSE = param(12)
        _QNYJSE = param(13)
        _YKJSE = param(14)
        _PZJMSE = param(15)
        _SJKJSE = param(16)
    End Sub

    Public Property PersonName() As String
        Get
            Return _XM
        End Get
        Set(ByVal value As String)
            _XM = value
        End Set
    End Property

    Public Property IdType() As String
        Get
            Return _ZJLX
        End Get
        Set(ByVal value As String)
            _ZJLX = value
        End Set
    End Property

    Public Property IdNumber() As String
        Get
            Return _ZJHM
        End Get
        Set(ByVal value As String)
            _ZJHM = value
            ' Checks the new number against the staff registry at once. If PersonName or IdType is
            ' still empty, a message box appears and the lookup is skipped.
            chkRyHm()
        End Set
    End Property

    Public Property ExpectedIncomeTotal() As String
        Get
            Return _YJSRHZ
        End Get
        Set(ByVal value As String)
            ' A value that CommonData.chkPosNum turns into an empty string is dropped and the old
            ' amount kept. The same guard comes before every numeric setter below.
            If "".Equals(CommonData.chkPosNum(value)) Then
                Return
            End If
            ' Val and then Format give two decimals, so "1200.5" becomes "1200.50".
            value = Format(Val(value), "0.00")
            _YJSRHZ = value
            ' Starts the full recalculation chain, and every later derived amount follows from
            ' these three inputs.
            setYjqjYnsdhz()
        End Set
    End Property

    Public Property ExpectedTaxFreeIncome() As String
        Get
            Return _YJBZSHZ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            _YJBZSHZ = value
            setYjqjYnsdhz()
        End Set
    End Property

    Public Property ExpectedDeductionTotal() As String
        Get
            Return _YJKCJZHZ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            _YJKCJZHZ = value
            setYjqjYnsdhz()
        End Set
    End Property

    Public Property ExpectedTaxableIncome() As String
        Get
            Return _YJYNSSDEHZ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            ' Stored without recalculating, and the next change to an income-side input overwrites
            ' it with the computed value.
            _YJYNSSDEHZ = value
        End Set
    End Property

    Public Property DeductionStandard() As String
        Get
            Return _KCBZ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            ' Only stores the value, and the monthly base uses it the next time one of the three
            ' income-side setters runs.
            _KCBZ = value
        End Set
    End Property

    Public Property CumulativeTaxableIncome() As String
        Get
            Return _SYSLJS
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            _SYSLJS = value
        End Set
    End Property

    Public Property TaxRate() As String
        Get
            Return _SL
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            _SL = value
        End Set
    End Property

    Public Property QuickDeduction() As String
        Get
            Return _SSKCS
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            _SSKCS = value
        End Set
    End Property

    Public Property AnnualTaxDue() As String
        Get
            Return _QNYNSE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            _QNYNSE = value
        End Set
    End Property

    Public Property AnnualTaxPaid() As String
        Get
            Return _QNYJSE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            _QNYJSE = value
            ' Re-enters the chain at setQnykjse, so only the difference and the final amount
            ' change.
            setQnykjse()
        End Set
    End Property

    Public Property TaxDifference() As String
        Get
            Return _YKJSE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            _YKJSE = value
        End Set
    End Property

    Public Property ReliefAmount() As String
        Get
            Return _PZJMSE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            _PZJMSE = value
            ' Recomputes only the final amount from the stored difference.
            setSjkjse()
        End Set
    End Property

    Public Property WithheldTaxAmount() As String
        Get
            Return _SJKJSE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            _SJKJSE = value
        End Set
    End Property

    Private Sub setYjqjYnsdhz()
        ' Example: income 120000.00, tax-free 0.00 and deductions 12000.00 give 108000.00. Empty
        ' fields count as 0 because Val returns 0 for them.
        _YJYNSSDEHZ = Format(Val(_YJSRHZ) - Val(_YJBZSHZ) - Val(_YJKCJZHZ), "0.00")
        setSysljs()
    End Sub

    Private Sub setSysljs()
        ' Annual taxable income is spread over 12 months, then the deduction standard is
        ' subtracted. With 108000.00 and a standard of 3500.00, the base is 9000 - 3500 = 5500.00.
        Dim tmp As Double = Val(_YJYNSSDEHZ) / 12 - Val(_KCBZ)

        ' At zero or below, the base is 0.00, and the rate, quick deduction and tax follow it.
        If tmp <= 0 Then
            tmp = 0
        End If

        _SYSLJS = Format(tmp, "0.00")
        ' Rate and quick deduction are looked up from the formatted base string, so they must come
        ' after _SYSLJS is set.
        _SL = CommonData.getTaxRat(_SYSLJS)
        _SSKCS = CommonData.getSSKCS(_SYSLJS)

        setQnynsse()
    End Sub

    Private Sub setQnynsse()
        ' The monthly tax is multiplied by 12. If CommonData gave a rate of 0.20 and a quick
        ' deduction of 555 for a 5500.00 base, the result would be (1100 - 555) * 12 = 6540.00. A
        ' negative result becomes 0.
        Dim sfyn As Double = (Val(_SYSLJS) * Val(_SL) - Val(_SSKCS)) * 12

        If sfyn <= 0 Then
            sfyn = 0
        End If

        _QNYNSE = sfyn.ToString("0.00")

        setQnykjse()
    End Sub

    Private Sub setQnykjse()
        ' This difference is not clamped and may be negative, for example 6540.00 - 7000.00 =
        ' -460.00.
        _YKJSE = Format(Val(_QNYNSE) - Val(_QNYJSE), "0.00")

        setSjkjse()
    End Sub

    Private Sub setSjkjse()
        ' Relief is subtracted without clamping, so the final amount can also be negative.
        _SJKJSE = Format(Val(_YKJSE) - Val(_PZJMSE), "0.00")
    End Sub

    Public Function isDel()
        Return _isDel
    End Function

    ''' <summary>
    ''' Validates one row, named by pId in messages, and as a side effect registers its type+number
    ''' key in pSfzhm and CommonData.srMxLst. Each failure adds a message to CommonData.errMsg and
    ''' sets CommonData.hasErr. Most checks let the rest still run, so one call can report several
    ''' problems.
    ''' </summary>
    Public Function checkData(ByVal pId As String, ByRef pSfzhm As Collection)
        Dim isOK As Boolean = True

        ' A row passes as blank only when name and number are both empty strings or both Nothing.
        ' One empty and the other Nothing goes on to the checks.
        If ("".Equals(_XM) And "".Equals(IdNumber)) Or (_XM Is Nothing And IdNumber Is Nothing) Then
            Return True
        End If

        If "".Equals(_XM) Or _XM Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的姓名不可以为空】")
            CommonData.hasErr = True
            isOK = False
        End If

        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的身份证类型不可以为空】")
            CommonData.hasErr = True
            isOK = False
        End If

        If "".Equals(_ZJHM) Or _ZJHM Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的身份证件号码不可以为空】")
            CommonData.hasErr = True
            isOK = False
        End If

        ' Type and number together form the duplicate key, so the same number under another type
        ' is not a duplicate.
        Dim k1 As String = _ZJLX & _ZJHM

        If pSfzhm.Contains(k1) Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行证照号码存在重复】")
            CommonData.hasErr = True
            isOK = False
        Else
            ' The first row with a given key stores a collection that holds its number under
            ' "zjhm".
            Dim tmp As New Collection

            tmp.Add(_ZJHM, "zjhm")
            pSfzhm.Add(tmp, k1)
        End If

        '往收入明细添加证件类型+证件号码
        If Not CommonData.srMxLst.Contains(k1) Then
            CommonData.srMxLst.Add(k1, k1)
            ' srZjlen grows only the first time a key enters srMxLst.
            CommonData.srZjlen = CommonData.srZjlen + 1
        End If

        Dim k2 As String = _XM & _ZJLX & _ZJHM
        Dim u As New Collection
        Dim tmpSr As New Collection

        ' The staff key includes the name, so a matching number with a different name counts as
        ' missing. Both branches return at once and skip the later checks.
        If Not CommonData._staffs.Contains(k2) Then
            If CommonData._statffWs.Contains(k2) Then
                CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，只能填写非外籍人员相关信息】")
                CommonData.hasErr = True
                Return False
            Else
                CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" & _XM & "的人员在员工信息表中不存在】")
                CommonData.hasErr = True
                isOK = False
                Return isOK
            End If
        End If

        u = CommonData._staffs(k2)

        If u.Contains("income") Then
            tmpSr = u("income")
        End If

        ' saveInfo writes this "0105" entry, so checking the same person again after saveInfo
        ' reports a duplicate.
        If tmpSr.Contains("0105") Then
            CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" & _XM & "的人员存在重复!")
            CommonData.hasErr = True
            isOK = False
        End If

        ' Characters 6 and 7 of CommonData.SSSQ_Q are read as a number, and a value above 2 fails.
        ' The check does not depend on the row, so every row gets the same message. A string
        ' shorter than seven characters makes Substring throw.
        Dim sssq1 = 1 * CommonData.SSSQ_Q.Substring(5, 2)
        If (sssq1 > 2) Then
            CommonData.errMsg.Add("【特殊行业全年工薪收入子模板只能每年一、二月份填报】")
            CommonData.hasErr = True
            isOK = False
        End If

        '人员类型必须为“特殊行业人员”
        If u.Contains("basicInfo") Then
            ' Compares item 11 of basicInfo with the required person-type text. If basicInfo is
            ' absent, this check is skipped.
            If Not "特殊行业人员".Equals(u("basicInfo")(11)) Then
                CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" & _XM & "的人员不是""特殊行业人员""】")
                CommonData.hasErr = True
                isOK = False
            End If
        End If

        Return isOK
    End Function

    Private Sub chkRyHm()
        ' Only an empty string stops here, because "".Equals(Nothing) is False and Nothing goes
        ' on.
        If "".Equals(_ZJHM) Then
            Return
        End If

        If "".Equals(_XM) Or _XM Is Nothing Then
            MsgBox("姓名不可以为空!")
            Return
        End If

        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            MsgBox("身份证类型不可以为空!")
            Return
        End If

        Dim k2 As String = _XM & _ZJLX & _ZJHM

        ' Only a miss is reported, and a match does nothing.
        If CommonData._staffs.Contains(k2) Then
        Else
            MsgBox("人员在员工基础信息表中不存在,请确认!")
        End If
    End Sub

    Public Sub saveInfo()
        ' The 16 fields go in first by position, in constructor order, and then selected ones go
        ' in again under string keys.
        Dim tmpIncomeInfo As New Collection

        tmpIncomeInfo.Add(_XM)
        tmpIncomeInfo.Add(_ZJLX)
        tmpIncomeInfo.Add(_ZJHM)
        tmpIncomeInfo.Add(_YJSRHZ)
        tmpIncomeInfo.Add(_YJBZSHZ)
        tmpIncomeInfo.Add(_YJKCJZHZ)
        tmpIncomeInfo.Add(_YJYNSSDEHZ)
        tmpIncomeInfo.Add(_KCBZ)
        tmpIncomeInfo.Add(_SYSLJS)
        tmpIncomeInfo.Add(_SL)
        tmpIncomeInfo.Add(_SSKCS)
        tmpIncomeInfo.Add(_QNYNSE)
        tmpIncomeInfo.Add(_QNYJSE)
        tmpIncomeInfo.Add(_YKJSE)
        tmpIncomeInfo.Add(_PZJMSE)
        tmpIncomeInfo.Add(_SJKJSE)

        tmpIncomeInfo.Add(_YJSRHZ, "SRE")
        tmpIncomeInfo.Add(_YJBZSHZ, "MSSRE")
        ' No field feeds this key, so it always holds "0.00".
        tmpIncomeInfo.Add("0.00", "YXKCSF")
        tmpIncomeInfo.Add(_KCBZ, "FYKCBZ")
        tmpIncomeInfo.Add(_YJKCJZHZ, "ZYKCJZE")
        ' This key receives the monthly base _SYSLJS, not _YJYNSSDEHZ.
        tmpIncomeInfo.Add(_SYSLJS, "YNSSDE")

        tmpIncomeInfo.Add(_SL, "SL")
        tmpIncomeInfo.Add(_SSKCS, "SSKCS")
        tmpIncomeInfo.Add(_YKJSE, "YKJSE")
        tmpIncomeInfo.Add(_PZJMSE, "PZJMSE")
        tmpIncomeInfo.Add(_SJKJSE, "SJKJSE")
        tmpIncomeInfo.Add("06", "bbz")

        Dim tmpStaff As New Collection
        Dim k1 As String = _XM & _ZJLX & _ZJHM

        ' When the staff key is missing, the entry goes into a new local collection and
        ' CommonData._staffs stays unchanged.
        If CommonData._staffs.Contains(k1) Then
            tmpStaff = CommonData._staffs(k1)
        End If

        Dim tmpSrMx As New Collection

        If tmpStaff.Contains("income") Then
            tmpSrMx = tmpStaff("income")
        Else
            tmpStaff.Add(tmpSrMx, "income")
        End If

        ' Removing first lets a repeat call replace the earlier entry instead of throwing on the
        ' duplicate key. tmpSrMx is the object stored in the staff entry, so the change shows
        ' through _staffs.
        If tmpSrMx.Contains("0105") Then tmpSrMx.Remove("0105")
        tmpSrMx.Add(tmpIncomeInfo, "0105")
    End Sub

    ''' <summary>
    ''' Adds one report line under the fixed key "0105-0100". Adding it a second time replaces the
    ''' first.
    ''' </summary>
    Public Sub saveReportsInfo(ByVal pSssqq As String, ByVal pSssqz As String)
        ' Positions matter here: name, type and number come first, then three fixed codes, the two
        ' period arguments, and the amounts. "0.00" fills the slot saveInfo keys as YXKCSF, and
        ' the list ends with an empty string. Unlike saveInfo, _YJYNSSDEHZ, _QNYNSE and _QNYJSE
        ' are left out.
        Dim tmpReportInfo As New ArrayList()

        tmpReportInfo.Add(_XM)
        tmpReportInfo.Add(_ZJLX)
        tmpReportInfo.Add(_ZJHM)
        tmpReportInfo.Add("156")
        tmpReportInfo.Add("0100")
        tmpReportInfo.Add("0105")
        tmpReportInfo.Add(pSssqq)   '申报所属期起
        tmpReportInfo.Add(pSssqz)   '申报所属期止
        tmpReportInfo.Add(_YJSRHZ)
        tmpReportInfo.Add(_YJBZSHZ)
        tmpReportInfo.Add("0.00")
        tmpReportInfo.Add(_YJKCJZHZ)
        tmpReportInfo.Add(_KCBZ)
        tmpReportInfo.Add(_SYSLJS)
        tmpReportInfo.Add(_SL)   '税率
        tmpReportInfo.Add(_SSKCS)
        tmpReportInfo.Add(_YKJSE)
        tmpReportInfo.Add(_PZJMSE)
        tmpReportInfo.Add(_SJKJSE)
        tmpReportInfo.Add("")

        Dim tmpStaff As New Collection
        Dim k2 As String = _XM & _ZJLX & _ZJHM

        ' Uses the same name+type+number key as saveInfo, and a missing staff leaves _staffs
        ' untouched.
        If CommonData._staffs.Contains(k2) Then
            tmpStaff = CommonData._staffs(k2)
        End If

        Dim tmpCol As New Collection
        Dim key As String

        If tmpStaff.Contains("report") Then
            tmpCol = tmpStaff("report")
        End If

        key = "0105-0100"

        If 0 < tmpCol.Count Then
            If tmpCol.Contains(key) Then tmpCol.Remove(key)
            tmpCol.Add(tmpReportInfo, key)
        Else
            tmpCol.Add(tmpReportInfo, key)
            ' The report collection is attached to the staff only in this branch.
            tmpStaff.Add(tmpCol, "report")
        End If
    End Sub

    Public Overrides Function ToString() As String
        ' Builds a tab-separated line that begins with the "0105" tag and ends with a trailing
        ' tab, in the order the array constructor reads.
        Dim sb As New StringBuilder

        sb.Append("0105" & vbTab)
        sb.Append(_XM & vbTab)
        sb.Append(_ZJLX & vbTab)
        sb.Append(_ZJHM & vbTab)
        sb.Append(_YJSRHZ & vbTab)
        sb.Append(_YJBZSHZ & vbTab)
        sb.Append(_YJKCJZHZ & vbTab)
        sb.Append(_YJYNSSDEHZ & vbTab)
        sb.Append(_KCBZ & vbTab)
        sb.Append(_SYSLJS & vbTab)
        sb.Append(_SL & vbTab)
        sb.Append(_SSKCS & vbTab)
        sb.Append(_QNYNSE & vbTab)
        sb.Append(_QNYJSE & vbTab)
        sb.Append(_YKJSE & vbTab)
        sb.Append(_PZJMSE & vbTab)
        sb.Append(_SJKJSE & vbTab)

        Return sb.ToString()
    End Function

    Public Sub setAllValue(ByRef param As SpecialIndustryIncome)
        ' Copies the 16 identity and amount fields as stored, with no recalculation and no number
        ' check. _isDel and tabNm keep this instance's own values.
        _XM = param._XM
        _ZJLX = param._ZJLX
        _ZJHM = param._ZJHM
        _YJSRHZ = param._YJSRHZ
        _YJBZSHZ = param._YJBZSHZ
        _YJKCJZHZ = param._YJKCJZHZ
        _YJYNSSDEHZ = param._YJYNSSDEHZ
        _KCBZ = param._KCBZ
        _SYSLJS = param._SYSLJS
        _SL = param._SL
        _SSKCS = param._SSKCS
        _QNYNSE = param._QNYNSE
        _QNYJSE = param._QNYJSE
        _YKJSE = param._YKJSE
        _PZJMSE = param._PZJMSE
        _SJKJSE = param._SJKJSE
    End Sub

End Class
