Imports System.Text
''' <summary>
''' Holds one person's row of income, exempt amounts and tax figures. The setters keep the derived
''' tax fields in step, checkData validates the row against CommonData, and saveInfo and
''' saveReportsInfo file it into CommonData._staffs.
''' </summary>
Public Class IncomeDetailRecord
    ''' <summary>
    ''' The fields from here through _SJKJSE hold their values as text. The setters keep the money
    ''' fields as two-decimal strings, and Val turns them back into numbers whenever a figure is
    ''' recomputed.
    ''' </summary>
    Private _XM As String
    Private _ZJLX As String
    Private _ZJHM As String
    Private _YFGZ As String
    Private _FQNYCXJJ As String
    Private _YSJTBT As String
    Private _ZQ As String
    Private _SYBX As String
    Private _SXYJ As String
    Private _CBZNJSR As String
    Private _QTSR As String
    Private _ZGYLJ As String
    Private _YLBXJ As String
    Private _SYBXJ As String
    Private _GSBXJ As String
    Private _ZFGJJ As String
    Private _QTMSSD As String
    Private _TXFBT As String
    Private _DSZNBT As String
    Private _CGBZ As String
    Private _QNF As String
    Private _QTBZSSD As String
    Private _GYJX As String
    ''' <summary>
    ''' Starts from the value gsConstModel.getGsConst() gives for _FWJ_KCBZ, so a new record already
    ''' subtracts that amount in setYnse before DeductionStandard is set. The array constructor and
    ''' setAllValue overwrite it.
    ''' </summary>
    Private _KCBZ As String = gsConstModel.getGsConst()._FWJ_KCBZ
    Private _YNSSDE As String
    Private _SL As String
    Private _SSKCS As String
    Private _YKJSE As String
    Private _PZJMSE As String
    Private _CZYKE As String
    Private _SJKJSE As String
    ''' <summary>
    ''' Declared as String, so the Boolean True is stored as its text form. isDel hands it back as
    ''' is, and no member of this class assigns it again.
    ''' </summary>
    Private _isDel As String = True
    ''' <summary>
    ''' Label placed at the start of every error message that checkData adds.
    ''' </summary>
    Private tabNm As String = "正常工资薪金收入"
    ''' <summary>
    ''' Running total of the eight income amounts, PayableSalary through OtherIncome. The array
    ''' constructor sums it once; after that chgSre adjusts it by the difference between the old and
    ''' new value instead of adding all eight again.
    ''' </summary>
    Private sre As Double = 0
    ''' <summary>
    ''' Running total of the eleven exempt amounts, EmployeePensionFund through OtherSubsidyExempt.
    ''' chgMssre keeps it the same way, and setYnse subtracts it from sre.
    ''' </summary>
    Private mssre As Double = 0
    ''' <summary>
    ''' Leaves the amounts unset and both totals at 0, so the fields are expected to be filled
    ''' through the setters, which keep the totals in step.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' param(0) is not read. Positions 1–31 follow the same order as ToString and saveInfo. Values
    ''' are assigned without going through the setters; sre and mssre are summed from them and the
    ''' derived fields are taken as given.
    ''' </summary>
    Public Sub New(ByVal param() As String)
        _XM = param(1)
        _ZJLX = param(2)
        _ZJHM = param(3)
        _YFGZ = param(4)
        _FQNYCXJJ = param(5)
        _YSJTBT = param(6)
        _ZQ = param(7)
        _SYBX = param(8)
        _SXYJ = param(9)
        _CBZNJSR = param(10)
        _QTSR = param(11)
        _ZGYLJ = param(12)
        _YLBXJ = param(13)
        _SYBXJ = param(14)
        _GSBXJ = param(15)
        _ZFGJJ = param(16)
        _QTMSSD = param(17)
        _TXFBT = param(18)
        _DSZNBT = param(19)
        _CGBZ = param(20)
        _QNF = param(21)
        _QTBZSSD = param(22)
        _GYJX = param(23)
        _KCBZ = param(24)
        _YNSSDE = param(25)
        _SL = param(26)
        _SSKCS = param(27)
        _YKJSE = param(28)
        _PZJMSE = param(29)
        _CZYKE = param(30)
        _SJKJSE = param(31)
        ' Indices 4–11 are exactly the fields whose setters call chgSre, and 12–22 are those that
        ' call chgMssre, so both totals start as the setters would have built them. Example:
        ' param(4) "5000" and param(11) "300", with the rest of 4–11 at zero, give sre = 5300.
        For i = 4 To 11 : sre = sre + Val(param(i)) : Next
        For i = 12 To 22 : mssre = mssre + Val(param(i)) : Next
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
            ' Runs the staff lookup each time a number is set, so PersonName and IdType should be
            ' assigned before IdNumber. Otherwise chkRyHm shows an empty-field message box.
            chkRyHm()
        End Set
    End Property
    Public Property PayableSalary() As String
        Get
            Return _YFGZ
        End Get
        Set(ByVal value As String)
            ' A value for which CommonData.chkPosNum returns an empty string leaves the field and
            ' both totals untouched. Accepted input is reformatted to two decimals before it is
            ' compared or stored; for example, "12.5" becomes "12.50".
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            ' chgSre must see the previous value, so it runs before the field is overwritten.
            ' Swapping the two lines would make the difference zero, and sre would stop tracking
            ' this field. Example: changing "1000.00" to "1500.00" adds 500 to sre, then
            ' recomputes the taxable amount and the tax chain.
            chgSre(_YFGZ, value)
            _YFGZ = value
        End Set
    End Property
    Public Property OccupationalAnnuity() As String
        Get
            Return _FQNYCXJJ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            chgSre(_FQNYCXJJ, value)
            _FQNYCXJJ = value
        End Set
    End Property
    Public Property TransportAllowance() As String
        Get
            Return _YSJTBT
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            chgSre(_YSJTBT, value)
            _YSJTBT = value
        End Set
    End Property
    Public Property BondIncome() As String
        Get
            Return _ZQ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            chgSre(_ZQ, value)
            _ZQ = value
        End Set
    End Property
    Public Property UnemploymentInsurance() As String
        Get
            Return _SYBX
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            chgSre(_SYBX, value)
            _SYBX = value
        End Set
    End Property
    Public Property SalesCommission() As String
        Get
            Return _SXYJ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            chgSre(_SXYJ, value)
            _SXYJ = value
        End Set
    End Property
    Public Property BusinessTravelAllowance() As String
        Get
            Return _CBZNJSR
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            chgSre(_CBZNJSR, value)
            _CBZNJSR = value
        End Set
    End Property
    Public Property OtherIncome() As String
        Get
            Return _QTSR
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            chgSre(_QTSR, value)
            _QTSR = value
        End Set
    End Property
    Public Property EmployeePensionFund() As String
        Get
            Return _ZGYLJ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            ' Exempt amounts go through chgMssre instead. Raising one lowers the taxable amount by
            ' the same figure, down to the zero floor in setYnse.
            chgMssre(_ZGYLJ, value)
            _ZGYLJ = value
        End Set
    End Property
    Public Property ExemptMedicalInsurance() As String
        Get
            Return _YLBXJ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            chgMssre(_YLBXJ, value)
            _YLBXJ = value
        End Set
    End Property
    Public Property ExemptUnemploymentInsurance() As String
        Get
            Return _SYBXJ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            chgMssre(_SYBXJ, value)
            _SYBXJ = value
        End Set
    End Property
    Public Property WorkInjuryInsuranceFund() As String
        Get
            Return _GSBXJ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            chgMssre(_GSBXJ, value)
            _GSBXJ = value
        End Set
    End Property
    Public Property HousingFundPersonal() As String
        Get
            Return _ZFGJJ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            chgMssre(_ZFGJJ, value)
            _ZFGJJ = value
        End Set
    End Property
    Public Property OtherExemptIncome() As String
        Get
            Return _QTMSSD
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            chgMssre(_QTMSSD, value)
            _QTMSSD = value
        End Set
    End Property
    Public Property EarlyRetirementAllowance() As String
        Get
            Return _TXFBT
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            chgMssre(_TXFBT, value)
            _TXFBT = value
        End Set
    End Property
    Public Property OnlyChildAllowance() As String
        Get
            Return _DSZNBT
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            chgMssre(_DSZNBT, value)
            _DSZNBT = value
        End Set
    End Property
    Public Property AchievementBonus() As String
        Get
            Return _CGBZ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            chgMssre(_CGBZ, value)
            _CGBZ = value
        End Set
    End Property
    Public Property AnnualBonus() As String
        Get
            Return _QNF
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            chgMssre(_QNF, value)
            _QNF = value
        End Set
    End Property
    Public Property OtherSubsidyExempt() As String
        Get
            Return _QTBZSSD
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            chgMssre(_QTBZSSD, value)
            _QTBZSSD = value
        End Set
    End Property
    Public Property SpecialDeduction() As String
        Get
            Return _GYJX
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            ' This amount is in neither total. It is stored first because setYnse reads it
            ' directly from _GYJX, so here the assignment must come before the recompute.
            _GYJX = value
            setYnse()
        End Set
    End Property
    Public Property DeductionStandard() As String
        Get
            Return _KCBZ
        End Get
        Set(ByVal value As String)
            ' This is not recomputed until an income or exempt field changes.
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            _KCBZ = value
        End Set
    End Property
    Public Property YNSSDE() As String
        Get
            Return _YNSSDE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            ' Overwrites the taxable amount without touching the rate, quick deduction or
            ' withholding figures. The next income, exempt or SpecialDeduction change replaces it
            ' with a recomputed value.
            _YNSSDE = value
        End Set
    End Property
    Public Property TaxRate() As String
        Get
            Return _SL
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            ' Unlike the money fields, the rate keeps up to seven decimals, so 0.125 stays
            ' "0.125". Zero is written as "0.0".
            value = Val(value).ToString("0.0######")
            _SL = value
        End Set
    End Property
    Public Property QuickDeduction() As String
        Get
            Return _SSKCS
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            ' setYnse also assigns through this property rather than the field. The looked-up
            ' value therefore passes the same chkPosNum check and two-decimal formatting, and a
            ' rejected value leaves the previous quick deduction in place.
            _SSKCS = value
        End Set
    End Property
    Public Property WithholdingAmount() As String
        Get
            Return _YKJSE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            ' Stores the amount without calling setSjkjse, so ActualWithholdingAmount keeps its
            ' old value until the exemption, the prior amount or anything further up the chain
            ' changes.
            _YKJSE = value
        End Set
    End Property
    Public Property TaxExemptionAmount() As String
        Get
            Return _PZJMSE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            _PZJMSE = value
            ' Only the last step of the chain is rerun here, because the taxable amount, rate and
            ' withholding amount do not depend on this figure.
            setSjkjse()
        End Set
    End Property
    Public Property PriorWithheldAmount() As String
        Get
            Return _CZYKE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            _CZYKE = value
            ' As with TaxExemptionAmount, only setSjkjse is rerun, because this amount is
            ' subtracted at the very end.
            setSjkjse()
        End Set
    End Property
    Public Property ActualWithholdingAmount() As String
        Get
            Return _SJKJSE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            ' The next recompute through setSjkjse replaces any value written here.
            _SJKJSE = value
        End Set
    End Property
    Public Function isDel()
        ' Returns the String field through a function with no declared return type.
        Return _isDel
    End Function
    Private Sub chgSre(ByVal pOldVal As String, ByVal pNewVal As String)
        ' Applies only the difference, so the total stays correct without reading the other seven
        ' income fields again.
        sre = sre + Val(pNewVal) - Val(pOldVal)
        setYnse()
    End Sub
    Private Sub chgMssre(ByVal pOldVal As String, ByVal pNewVal As String)
        ' Uses the same difference approach for the exempt total.
        mssre = mssre + Val(pNewVal) - Val(pOldVal)
        setYnse()
    End Sub
    ''' <summary>
    ''' Heads the recompute chain setYnse → setYkjse → setSjkjse, so each income, exempt or
    ''' SpecialDeduction change refreshes all the derived fields in that order.
    ''' </summary>
    Private Sub setYnse()
        ' Taxable amount = income total − exempt total − SpecialDeduction − DeductionStandard,
        ' floored at zero. Example: sre 8000, mssre 500, _GYJX 1000 and _KCBZ 3500 give "3000.00".
        ' With _KCBZ at 9000, the result −2500 becomes "0.00".
        Dim tmp = sre - mssre - Val(_GYJX) - Val(_KCBZ)
        If tmp < 0 Then
            tmp = 0
        End If
        _YNSSDE = tmp.ToString("0.00")
        ' The rate and the quick deduction both come from CommonData lookups keyed on the same
        ' formatted taxable amount just stored. The rate bypasses the TaxRate setter and is stored
        ' exactly as returned.
        _SL = CommonData.getTaxRat(_YNSSDE)
        QuickDeduction = CommonData.getSSKCS(_YNSSDE)
        setYkjse()
    End Sub
    Private Sub setYkjse()
        ' Withholding = taxable amount × rate − quick deduction, never below zero. Example:
        ' 3000.00 at a rate of 0.1 with a quick deduction of 105 gives "195.00".
        Dim tmp = Val(_YNSSDE) * Val(_SL) - Val(_SSKCS)
        If tmp <= 0 Then
            tmp = 0
        End If
        _YKJSE = tmp.ToString("0.00")
        setSjkjse()
    End Sub
    Private Sub setSjkjse()
        ' Actual withholding = withholding − TaxExemptionAmount − PriorWithheldAmount, with no
        ' floor. For example, 195.00 − 50 − 20 gives "125.00", while 195.00 − 300 − 0 gives
        ' "-105.00".
        _SJKJSE = (Val(_YKJSE) - Val(_PZJMSE) - Val(_CZYKE)).ToString("0.00")
    End Sub
    Private Sub chkRyHm()
        ' Only an empty string skips the check. A number that is Nothing goes on to the name and
        ' type tests.
        If "".Equals(_ZJHM) Then
            Exit Sub
        End If
        ' Each missing value shows one message box and ends the check. Nothing is thrown, and the
        ' setter still keeps the new number.
        If "".Equals(_XM) Or _XM Is Nothing Then
            MsgBox("姓名不可以为空!")
            Exit Sub
        End If
        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            MsgBox("身份证类型不可以为空!")
            Exit Sub
        End If
        ' The staff key is name, ID type and ID number joined with no separator. checkData and
        ' both save methods build the same key to reach the same _staffs entry.
        Dim tmp = _XM + _ZJLX + _ZJHM
        If Not CommonData._staffs.Contains(tmp) Then
            MsgBox("人员在员工基础信息表中不存在,请确认!")
            Exit Sub
        End If

    End Sub
    Public Function checkData(ByVal pId As String, ByRef pSfzhm As Collection)
        Dim retFlg As Boolean = True
        ' A row with both name and number empty, or both Nothing, counts as blank and passes
        ' without a message. A row with only one of the two filled goes on to the checks below.
        If "".Equals(_XM) And "".Equals(IdNumber) Or _XM Is Nothing And IdNumber Is Nothing Then
            Return True
        End If
        ' The three required-field checks do not stop at the first failure, so one row can add up
        ' to three messages. Each failure sets CommonData.hasErr and makes the result False.
        If "".Equals(_XM) Or _XM Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的姓名不可以为空】")
            CommonData.hasErr = True
            retFlg = False
        End If
        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的身份证类型不可以为空】")
            CommonData.hasErr = True
            retFlg = False
        End If
        If "".Equals(_ZJHM) Or _ZJHM Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的身份证件号码不可以为空】")
            CommonData.hasErr = True
            retFlg = False
        End If
        '判断员工是否存在重复的问题
        Dim tmpzjhm As String = _ZJLX + _ZJHM
        ' The caller shares pSfzhm across rows, keyed by ID type plus number. The first row with a
        ' given pair registers it, and every later row with that pair is reported as a repeat. The
        ' pair is registered before the staff lookup, so a row that fails later checks still
        ' blocks later duplicates.
        If pSfzhm.Contains(tmpzjhm) Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行证照号码存在重复】")
            CommonData.hasErr = True
            retFlg = False
        Else
            Dim tmp As New Microsoft.VisualBasic.Collection()
            tmp.Add(_ZJHM, "zjhm")
            pSfzhm.Add(tmp, tmpzjhm)
        End If
        ' Counts each distinct type-and-number pair once in CommonData.srMxLst, adding 1 to
        ' srZjlen only the first time it appears, whatever the other checks find.
        If Not CommonData.srMxLst.Contains(tmpzjhm) Then
            CommonData.srMxLst.Add(tmpzjhm, tmpzjhm)
            CommonData.srZjlen = CommonData.srZjlen + 1
        End If
        Dim tmp1 = _XM + _ZJLX + _ZJHM
        If Not CommonData._staffs.Contains(tmp1) Then
            ' A person found only in CommonData._statffWs ends the check at once with False.
            If CommonData._statffWs.Contains(tmp1) Then
                CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，只能填写非外籍人员相关信息】")
                CommonData.hasErr = True
                Return False
            Else
                CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" & _XM & "的人员在员工信息表中不存在】")
                CommonData.hasErr = True
                retFlg = False
            End If
        Else
            Dim tmp2 = CommonData._staffs(tmp1)
            ' A staff entry with no "income" collection returns True at once, before the final
            ' return.
            If Not tmp2.Contains("income") Then
                Return True
            End If
            Dim tmp3 As Microsoft.VisualBasic.Collection = tmp2("income")
            ' saveInfo writes the "0101" key, so checkData must run for all rows before any
            ' saveInfo call. Validating after saving reports the person as a repeat.
            If tmp3.Contains("0101") Then
                CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" & _XM & "的人员存在重复!")
                CommonData.hasErr = True
                retFlg = False
            End If
        End If

        Return retFlg
    End Function
    ''' <summary>
    ''' Builds one collection with the 31 stored values unkeyed, then appends keyed summary entries.
    ''' The result is filed under "0101" in the person's "income" collection inside
    ''' CommonData._staffs.
    ''' </summary>
    Public Sub saveInfo()
        Dim tmp As New Microsoft.VisualBasic.Collection()
        tmp.Add(_XM)
        tmp.Add(_ZJLX)
        tmp.Add(_ZJHM)
        tmp.Add(_YFGZ)
        tmp.Add(_FQNYCXJJ)
        tmp.Add(_YSJTBT)
        tmp.Add(_ZQ)
        tmp.Add(_SYBX)
        tmp.Add(_SXYJ)
        tmp.Add(_CBZNJSR)
        tmp.Add(_QTSR)
        tmp.Add(_ZGYLJ)
        tmp.Add(_YLBXJ)
        tmp.Add(_SYBXJ)
        tmp.Add(_GSBXJ)
        tmp.Add(_ZFGJJ)
        tmp.Add(_QTMSSD)
        tmp.Add(_TXFBT)
        tmp.Add(_DSZNBT)
        tmp.Add(_CGBZ)
        tmp.Add(_QNF)
        tmp.Add(_QTBZSSD)
        tmp.Add(_GYJX)
        tmp.Add(_KCBZ)
        tmp.Add(_YNSSDE)
        tmp.Add(_SL)
        tmp.Add(_SSKCS)
        tmp.Add(_YKJSE)
        tmp.Add(_PZJMSE)
        tmp.Add(_CZYKE)
        tmp.Add(_SJKJSE)
        tmp.Add(Format(sre, "0.00"), "SRE")
        tmp.Add(Format(mssre, "0.00"), "MSSRE")
        tmp.Add("0.0", "YXKCSF")
        tmp.Add(_KCBZ, "FYKCBZ")
        ' Collection indices are 1-based over the unkeyed items, so tmp(23) is _GYJX, tmp(25) is
        ' _YNSSDE, tmp(26) through tmp(29) are _SL to _PZJMSE, and tmp(31) is _SJKJSE. Inserting
        ' an item among the 31 unkeyed adds would shift all of these.
        tmp.Add(Format(Val(tmp(23)), "0.00"), "ZYKCJZE")
        tmp.Add(Format(Val(tmp(25)), "0.00"), "YNSSDE")
        ' The rate is formatted with "0.00" here, so a rate with more than two decimals is
        ' shortened in this keyed copy, while item 26 keeps the full text.
        tmp.Add(Format(Val(tmp(26)), "0.00"), "SL")
        tmp.Add(Format(Val(tmp(27)), "0.00"), "SSKCS")
        tmp.Add(Format(Val(tmp(28)), "0.00"), "YKJSE")
        tmp.Add(Format(Val(tmp(29)), "0.00"), "PZJMSE")
        tmp.Add(Format(Val(tmp(31)), "0.00"), "SJKJSE")
        tmp.Add("01", "bbz")

        Dim tmpI As New Microsoft.VisualBasic.Collection()
        Dim tmpRMA = _XM + _ZJLX + _ZJHM
        ' When no staff entry matches, tmpI stays a new Collection that nothing outside this
        ' method holds, so the saved data cannot be reached afterwards.
        If CommonData._staffs.Contains(tmpRMA) Then
            tmpI = CommonData._staffs(tmpRMA)
        End If
        Dim tmpII As New Microsoft.VisualBasic.Collection()
        ' The first save for a person creates the "income" collection and attaches it; later saves
        ' reuse it.
        If tmpI.Contains("income") Then
            tmpII = tmpI("income")
        Else
            tmpI.Add(tmpII, "income")
        End If
        ' Collection.Add throws on an existing key. Removing the old "0101" and its "ERRMSG" first
        ' lets a re-save replace them.
        If tmpII.Contains("0101") Then
            tmpII.Remove("0101") : tmpII.Remove("ERRMSG")
        End If
        tmpII.Add(tmp, "0101")
        tmpII.Add("", "ERRMSG")
    End Sub
    ''' <summary>
    ''' Builds a 20-item list from the identity fields, fixed codes, pSssqq, pSssqz, the two totals
    ''' and the tax fields. It is filed under "0101-0100" in the person's "report" collection.
    ''' </summary>
    Public Sub saveReportsInfo(ByVal pSssqq As String, ByVal pSssqz As String)
        Dim tmpr As New ArrayList()
        tmpr.Add(_XM)
        tmpr.Add(_ZJLX)
        tmpr.Add(_ZJHM)
        tmpr.Add("156")
        tmpr.Add("0100")
        tmpr.Add("0101")
        tmpr.Add(pSssqq)
        tmpr.Add(pSssqz)
        ' The totals are formatted here, while the tax fields after them are added as the strings
        ' already stored.
        tmpr.Add(Format(sre, "0.00"))
        tmpr.Add(Format(mssre, "0.00"))
        tmpr.Add("0.0")
        tmpr.Add(_GYJX)
        tmpr.Add(_KCBZ)
        tmpr.Add(_YNSSDE)
        tmpr.Add(_SL)
        tmpr.Add(_SSKCS)
        tmpr.Add(_YKJSE)
        tmpr.Add(_PZJMSE)
        tmpr.Add(_SJKJSE)
        tmpr.Add("")

        Dim tmpU As New Microsoft.VisualBasic.Collection()
        Dim tmpRMA = _XM + _ZJLX + _ZJHM
        ' As in saveInfo, without a matching staff entry tmpU is only a local Collection.
        If CommonData._staffs.Contains(tmpRMA) Then
            tmpU = CommonData._staffs(tmpRMA)
        End If
        Dim newKey = "0101-0100"
        Dim tmpUI As New Microsoft.VisualBasic.Collection()
        If tmpU.Contains("report") Then
            tmpUI = tmpU("report")
        End If
        ' Collection.Add throws on an existing key, so a non-empty report collection first has its
        ' "0101-0100" entry removed and then re-added. Otherwise the new collection receives the
        ' entry and is attached under "report".
        If 0 < tmpUI.Count Then
            If tmpUI.Contains(newKey) Then tmpUI.Remove(newKey)
            tmpUI.Add(tmpr, newKey)
        Else
            tmpUI.Add(tmpr, newKey)
            tmpU.Add(tmpUI, "report")
        End If

    End Sub
    Public Overrides Function ToString() As String
        Dim td As StringBuilder = New StringBuilder()
        ' Field 0 is the fixed "0101", and fields 1–31 follow the order the array constructor
        ' reads. Splitting this text on tabs therefore gives an array the constructor can rebuild
        ' the record from, with one extra empty element left by the trailing tab.
        td.Append("0101" & vbTab)
        td.Append(_XM & vbTab)
        td.Append(_ZJLX & vbTab)
        td.Append(_ZJHM & vbTab)
        td.Append(_YFGZ & vbTab)
        td.Append(_FQNYCXJJ & vbTab)
        td.Append(_YSJTBT & vbTab)
        td.Append(_ZQ & vbTab)
        td.Append(_SYBX & vbTab)
        td.Append(_SXYJ & vbTab)
        td.Append(_CBZNJSR & vbTab)
        td.Append(_QTSR & vbTab)
        td.Append(_ZGYLJ & vbTab)
        td.Append(_YLBXJ & vbTab)
        td.Append(_SYBXJ & vbTab)
        td.Append(_GSBXJ & vbTab)
        td.Append(_ZFGJJ & vbTab)
        td.Append(_QTMSSD & vbTab)
        td.Append(_TXFBT & vbTab)
        td.Append(_DSZNBT & vbTab)
        td.Append(_CGBZ & vbTab)
        td.Append(_QNF & vbTab)
        td.Append(_QTBZSSD & vbTab)
        td.Append(_GYJX & vbTab)
        td.Append(_KCBZ & vbTab)
        td.Append(_YNSSDE & vbTab)
        td.Append(_SL & vbTab)
        td.Append(_SSKCS & vbTab)
        td.Append(_YKJSE & vbTab)
        td.Append(_PZJMSE & vbTab)
        td.Append(_CZYKE & vbTab)
        td.Append(_SJKJSE & vbTab)
        Return td.ToString
    End Function
    ''' <summary>
    ''' Copies the stored strings and the totals sre and mssre. _isDel is not copied.
    ''' </summary>
    Public Sub setAllValue(ByRef param As IncomeDetailRecord)
        _XM = param._XM
        _ZJLX = param._ZJLX
        _ZJHM = param._ZJHM
        _YFGZ = param._YFGZ
        _FQNYCXJJ = param._FQNYCXJJ
        _YSJTBT = param._YSJTBT
        _ZQ = param._ZQ
        _SYBX = param._SYBX
        _SXYJ = param._SXYJ
        _CBZNJSR = param._CBZNJSR
        _QTSR = param._QTSR
        _ZGYLJ = param._ZGYLJ
        _YLBXJ = param._YLBXJ
        _SYBXJ = param._SYBXJ
        _GSBXJ = param._GSBXJ
        _ZFGJJ = param._ZFGJJ
        _QTMSSD = param._QTMSSD
        _TXFBT = param._TXFBT
        _DSZNBT = param._DSZNBT
        _CGBZ = param._CGBZ
        _QNF = param._QNF
        _QTBZSSD = param._QTBZSSD
        _GYJX = param._GYJX
        _KCBZ = param._KCBZ
        _YNSSDE = param._YNSSDE
        _SL = param._SL
        _SSKCS = param._SSKCS
        _YKJSE = param._YKJSE
        _PZJMSE = param._PZJMSE
        _CZYKE = param._CZYKE
        _SJKJSE = param._SJKJSE
        sre = param.sre : mssre = param.mssre
    End Sub
End Class
