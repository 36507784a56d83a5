' Holds one row of one-time compensation income as strings and keeps its derived tax figures
' current as inputs are set. Setting the total or any of the five exempt amounts adjusts a running
' exempt total. A chain of private steps then recomputes the net amount, the per-year taxable
' amount, the rate, the quick deduction, the tax payable and the actual tax. Setting the work
' years caps the divisor at twelve and runs the same chain. checkData validates the row against
' shared collections in CommonData, and saveInfo and saveReportsInfo file the record under the
' matching staff entry, so a second checkData after saveInfo for the same person reports a
' duplicate.
Imports System.Text

''' <summary>
''' All amounts are held as strings and converted with Val for arithmetic, so a field that is
''' Nothing or empty counts as zero in every calculation.
''' </summary>
Public Class TerminationCompensationRecord

    Private _XM As String
    Private _ZJLX As String
    Private _ZJHM As String
    Private _YCXBC As String
    Private _SNPJGZ As String
    Private _SJJNYL As String
    Private _SJJNYLBX As String
    Private _SJJNSYBX As String
    Private _SJJNZFGJJ As String
    Private _BCSDE As String
    Private _SJGZNX As String
    Private _CYJSGZNX As String
    ''' <summary>
    ''' Field initializers run before either constructor body, so this shared default applies to new
    ''' blank records and is overwritten by param(13) in the array constructor.
    ''' </summary>
    Private _KCBZ As String = gsConstModel.getGsConst()._FWJ_KCBZ
    Private _SYSLJS As String
    Private _SL As String
    Private _SSKCS As String
    Private _YKJSE As String
    Private _PZJMSE As String
    Private _SJKJSE As String
    ''' <summary>
    ''' Running sum of the five exempt amounts. Each of their setters adds the difference between
    ''' the new and old value rather than re-summing, so the sum only stays in step while those
    ''' fields change through the setters, the array constructor or setAllValue.
    ''' </summary>
    Private mssre As Double = 0.0
    Private _isDel As String = True
    ''' <summary>
    ''' Prefix used in every error message that checkData adds.
    ''' </summary>
    Private tabNm As String = "解除劳动合同一次性补偿收入"

    Private Shared dbl_diff As Double = 0.009

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Reads param(1) to param(19) and ignores param(0), so the array needs at least 20 elements.
    ''' The fields are set directly; the exempt total is summed from positions 5 to 9.
    ''' </summary>
    Public Sub New(ByVal param() As String)
        ' Values are stored as given and no recalculation runs, so the derived fields keep
        ' whatever the array holds even if they disagree with the inputs.
        _XM = param(1)
        _ZJLX = param(2)
        _ZJHM = param(3)
        _YCXBC = param(4)
        _SNPJGZ = param(5)
        _SJJNYL = param(6)
        _SJJNYLBX = param(7)
        _SJJNSYBX = param(8)
        _SJJNZFGJJ = param(9)
        _BCSDE = param(10)
        _SJGZNX = param(11)
        _CYJSGZNX = param(12)
        _KCBZ = param(13)
        _SYSLJS = param(14)
        _SL = param(15)
        _SSKCS = param(16)
        _YKJSE = param(17)
        _PZJMSE = param(18)
        _SJKJSE = param(19)
        ' Val reads an empty entry as zero, so "3000", "", "200.5", "100", "0" at positions 5 to 9
        ' give 3300.5.
        For i = 5 To 9 : mssre = mssre + Val(param(i)) : Next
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
            ' IdNumber is the only setter that prompts the user: the value is stored first and
            ' then checked by chkRyHm, so PersonName and IdType should already be set to avoid
            ' prompts.
            _ZJHM = value
            '校验人员信息是否存在
            chkRyHm()
        End Set
    End Property

    Public Property TotalIncome() As String
        Get
            Return _YCXBC
        End Get
        Set(ByVal value As String)
            ' When CommonData.chkPosNum returns an empty string, the setter exits and leaves the
            ' old value and all derived fields untouched.
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If

            ' Normalises to two decimals, e.g. "12.5" becomes "12.50", before storing it and
            ' recomputing the net amount.
            value = Format(Val(value), "0.00")
            _YCXBC = value
            setBcsd()
        End Set
    End Property

    Public Property LastYearAverageSalary() As String
        Get
            Return _SNPJGZ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If

            value = Format(Val(value), "0.00")
            ' The old value is passed before it is overwritten so setMssre can apply the
            ' difference; swapping these two lines would make the difference zero and leave the
            ' exempt total unchanged.
            setMssre(value, _SNPJGZ)
            _SNPJGZ = value
        End Set
    End Property

    Public Property PensionInsurance() As String
        Get
            Return _SJJNYL
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If

            value = Format(Val(value), "0.00")
            setMssre(value, _SJJNYL)
            _SJJNYL = value
        End Set
    End Property

    Public Property MedicalInsurance() As String
        Get
            Return _SJJNYLBX
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If

            value = Format(Val(value), "0.00")
            setMssre(value, _SJJNYLBX)
            _SJJNYLBX = value
        End Set
    End Property

    Public Property UnemploymentInsurance() As String
        Get
            Return _SJJNSYBX
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If

            value = Format(Val(value), "0.00")
            setMssre(value, _SJJNSYBX)
            _SJJNSYBX = value
        End Set
    End Property

    Public Property HousingFund() As String
        Get
            Return _SJJNZFGJJ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If

            value = Format(Val(value), "0.00")
            setMssre(value, _SJJNZFGJJ)
            _SJJNZFGJJ = value
        End Set
    End Property

    Public Property BCSDE() As String
        Get
            Return _BCSDE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If

            ' Storing a value here does not run setSysljs, and the next change to the total, an
            ' exempt amount or the work years overwrites it with the total minus the exempt sum.
            value = Format(Val(value), "0.00")
            _BCSDE = value
        End Set
    End Property

    Public Property WorkYears() As String
        Get
            Return _SJGZNX
        End Get
        Set(ByVal value As String)
            ' Accepts only what CommonData.chkPosInteger passes, but still stores two decimals, so
            ' "5" becomes "5.00".
            If "".Equals(CommonData.chkPosInteger(value)) Then
                Exit Property
            End If

            value = Format(Val(value), "0.00")
            _SJGZNX = value

            chkFdcyjsgznx()
        End Set
    End Property

    Public Property CalculationWorkYears() As String
        Get
            Return _CYJSGZNX
        End Get
        Set(ByVal value As String)
            ' Unlike WorkYears, this setter does not rerun the tax chain; the new divisor takes
            ' effect on the next change to the total, an exempt amount or the work years.
            If "".Equals(CommonData.chkPosInteger(value)) Then
                Exit Property
            End If

            value = Format(Val(value), "0.00")
            _CYJSGZNX = value
        End Set
    End Property

    Public Property DeductionStandard() As String
        Get
            Return _KCBZ
        End Get
        Set(ByVal value As String)
            ' Stored and passed through to saveInfo, saveReportsInfo and ToString, but no
            ' calculation in this class reads it.
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If

            value = Format(Val(value), "0.00")
            _KCBZ = value
        End Set
    End Property

    Public Property MonthlyTaxableIncome() As String
        Get
            Return _SYSLJS
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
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
                Exit Property
            End If

            ' Keeps up to eight decimals without trailing zeros, e.g. 0.2 gives "0.2" and 0.125
            ' gives "0.125".
            value = Format(Val(value), "0.0######")
            _SL = value
        End Set
    End Property

    Public Property QuickDeduction() As String
        Get
            Return _SSKCS
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If

            value = Format(Val(value), "0.00")
            _SSKCS = value
        End Set
    End Property

    Public Property TaxPayable() As String
        Get
            Return _YKJSE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If

            value = Format(Val(value), "0.00")
            _YKJSE = value
        End Set
    End Property

    Public Property ApprovedReduction() As String
        Get
            Return _PZJMSE
        End Get
        Set(ByVal value As String)
            ' Changing the reduction does not recompute the actual tax; setSjkjse reads it only
            ' when the chain from setYkjse runs.
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If

            value = Format(Val(value), "0.00")
            _PZJMSE = value
        End Set
    End Property

    Public Property ActualTaxPayable() As String
        Get
            Return _SJKJSE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If

            value = Format(Val(value), "0.00")
            _SJKJSE = value
        End Set
    End Property

    Public Function isDel()
        Return _isDel
    End Function

    '设置免税所得
    Private Sub setMssre(pNewVal As String, pOldVal As String)
        ' Example: the housing fund changes from "100.00" to "150.00" with mssre at 2000, giving
        ' 2050; on the first set the old value is Nothing, which Val counts as zero.
        mssre = mssre + Val(pNewVal) - Val(pOldVal)
        setBcsd()
    End Sub

    '设置"本次所得额"
    Private Sub setBcsd()
        ' The net amount is the total minus the exempt sum and may go negative, e.g. total 10000
        ' with mssre 12000 gives "-2000.00"; the later tax step floors the tax, not this amount.
        _BCSDE = Format((Val(_YCXBC) - mssre), "0.00")
        setSysljs()
    End Sub

    '设置税应征纳税所得额 = 公司取值的"本次所得额" / 船员计算工资年限"
    Private Sub setSysljs()
        ' The chain stops here when the divisor is missing or zero, leaving the rate, the quick
        ' deduction and both tax figures at their previous values.
        If _CYJSGZNX Is Nothing Or "".Equals(_CYJSGZNX) Then
            Exit Sub
        ElseIf Val(_CYJSGZNX) = 0.0 Then
            Exit Sub
        End If

        ' Example: a net amount of 8000 over 4 years gives 2000, stored as the plain string form
        ' of the Double; the rate and the quick deduction come from CommonData lookups on that
        ' amount.
        Dim tmp As Double = Val(_BCSDE) / Val(_CYJSGZNX)
        _SYSLJS = tmp
        '设置税率
        _SL = CommonData.getTaxRat(_SYSLJS)
        '速算扣除数
        _SSKCS = CommonData.getSSKCS(_SYSLJS)
        '应扣缴税额
        setYkjse()
    End Sub

    '计算应扣缴税额
    Private Sub setYkjse()
        ' Tax is the per-year amount times the rate minus the quick deduction, floored at zero:
        ' 2000 × 0.1 − 105 gives "95.00", while a negative result becomes "0.00".
        Dim tmp As Double = (Val(_SYSLJS) * Val(_SL) - Val(_SSKCS))
        If tmp <= 0.0 Then
            tmp = 0.0
        End If

        _YKJSE = tmp.ToString("0.00")
        setSjkjse()
    End Sub

    '设置实际扣缴税额
    Private Sub setSjkjse()
        ' Actual tax is the tax payable minus the approved reduction, with no floor, so a
        ' reduction larger than the tax gives a negative figure.
        _SJKJSE = (Val(_YKJSE) - Val(_PZJMSE)).ToString(0.0)
    End Sub

    Private Sub chkFdcyjsgznx()
        ' Caps the divisor at twelve: 8.00 years copies "8.00" and 15.00 years stores 12, then the
        ' tax chain reruns with the new divisor.
        If Val(_SJGZNX) <= 12.0 Then
            _CYJSGZNX = _SJGZNX
        Else
            _CYJSGZNX = 12
        End If

        '设置税应征纳税所得额
        setSysljs()
    End Sub

    '检查数据的合法性
    Public Function checkData(pId As String, ByRef pSfzhm As Collection)
        Dim flag As Boolean = True

        ' And binds tighter than Or, so the row counts as blank when the name and the number are
        ' both empty or both Nothing; such a row returns True without any message.
        If "".Equals(_XM) And "".Equals(IdNumber) Or _XM Is Nothing And IdNumber Is Nothing Then
            Return True
        End If

        ' Each missing field adds its own message and clears flag instead of returning, so one
        ' call reports every missing item for the row.
        If "".Equals(_XM) Or _XM Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的姓名不可以为空】")
            CommonData.hasErr = True
            flag = False
        End If

        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的身份证类型不可以为空】")
            CommonData.hasErr = True
            flag = False
        End If

        If "".Equals(_ZJHM) Or _ZJHM Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的身份证件号码不可以为空】")
            CommonData.hasErr = True
            flag = False
        End If

        ' Type plus number is the duplicate key within the sheet. A first occurrence is stored in
        ' pSfzhm as a small collection holding the number under "zjhm"; a repeat adds an error
        ' instead.
        Dim hm As String = _ZJLX + _ZJHM
        If pSfzhm.Contains(hm) Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行证照号码存在重复】")
            CommonData.hasErr = True
            flag = False
        Else
            Dim tmp As New Collection
            tmp.Add(_ZJHM, "zjhm")
            pSfzhm.Add(tmp, hm)
        End If

        '检查是否已存在“收入信息”sheet中
        If Not CommonData.srMxLst.Contains(hm) Then
            ' srZjlen counts distinct keys, so it grows once per type-and-number however many rows
            ' share it.
            CommonData.srMxLst.Add(hm, hm)
            CommonData.srZjlen = CommonData.srZjlen + 1
        End If

        '检查员工基础信息是否存在
        Dim ryIdt As String = _XM + _ZJLX + _ZJHM
        ' Staff entries are keyed by name, type and number joined together, the same key that
        ' chkRyHm, saveInfo and saveReportsInfo use. A person found only in CommonData._statffWs
        ' gets a different message, and either miss returns False at once, skipping the income
        ' check below.
        If Not CommonData._staffs.Contains(ryIdt) Then
            If CommonData._statffWs.Contains(ryIdt) Then
                CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，只能填写非外籍人员相关信息】")
                CommonData.hasErr = True
                Return False
            Else
                CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" & _XM & "的人员在员工信息表中不存在】")
                CommonData.hasErr = True
                Return False
            End If
        End If

        ' Income entries sit under the staff entry's "income" key, and an existing "0103" entry is
        ' exactly what saveInfo writes.
        Dim staff1 = CommonData._staffs.Item(ryIdt)
        Dim incomes As New Collection
        If staff1.Contains("income") Then
            incomes = CType(staff1.Item("income"), Collection)
        End If
        If incomes.Contains("0103") Then
            CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" & _XM & "的人员存在重复!")
            CommonData.hasErr = True
            flag = False
        End If

        Return flag
    End Function

    '验证人员识别号码
    Private Sub chkRyHm()
        ' Runs from the IdNumber setter. It only warns through message boxes and neither clears
        ' the value nor records an error in CommonData.
        If "".Equals(_ZJHM) Then
            Exit Sub
        End If

        If "".Equals(_XM) Or _XM Is Nothing Then
            MsgBox("姓名不可以为空!")
            Exit Sub
        End If

        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            MsgBox("身份证类型不可以为空!")
            Exit Sub
        End If

        Dim ryIdt As String = _XM + _ZJLX + _ZJHM
        If Not CommonData._staffs.Contains(ryIdt) Then
            MsgBox("人员在员工基础信息表中不存在,请确认!")
            Exit Sub
        End If

    End Sub

    '保存信息
    Public Sub saveInfo()
        ' The first nineteen unkeyed items follow the constructor's param(1) to param(19) order;
        ' Collection is one-based, so Item(4) in the keyed part below is the total amount.
        Dim incomeinfo As New Collection
        incomeinfo.Add(_XM)
        incomeinfo.Add(_ZJLX)
        incomeinfo.Add(_ZJHM)
        incomeinfo.Add(_YCXBC)
        incomeinfo.Add(_SNPJGZ)
        incomeinfo.Add(_SJJNYL)
        incomeinfo.Add(_SJJNYLBX)
        incomeinfo.Add(_SJJNSYBX)
        incomeinfo.Add(_SJJNZFGJJ)
        incomeinfo.Add(_BCSDE)
        incomeinfo.Add(_SJGZNX)
        incomeinfo.Add(_CYJSGZNX)
        incomeinfo.Add(_KCBZ)
        incomeinfo.Add(_SYSLJS)
        incomeinfo.Add(_SL)
        incomeinfo.Add(_SSKCS)
        incomeinfo.Add(_YKJSE)
        incomeinfo.Add(_PZJMSE)
        incomeinfo.Add(_SJKJSE)
        '收入总金额
        incomeinfo.Add(Format((Val(incomeinfo.Item(4))), "0.00"), "SRE")
        '免税收入金额
        incomeinfo.Add(Format(mssre, "0.00"), "MSSRE")
        '允许扣除的税费
        incomeinfo.Add("0.00", "YXKCSF")
        '累计减除费用标准
        incomeinfo.Add(_KCBZ, "FYKCBZ")
        '准予扣除的捐赠额
        incomeinfo.Add("0.00", "ZYKCJZE")
        '应纳税所得额
        incomeinfo.Add(_SYSLJS, "YNSSDE")
        '税率
        incomeinfo.Add(_SL, "SL")
        '速算扣除数
        incomeinfo.Add(_SSKCS, "SSKCS")
        '应纳税额
        incomeinfo.Add(_YKJSE, "YKJSE")
        '减免税额
        incomeinfo.Add(_PZJMSE, "PZJMSE")
        '实际已缴纳税额
        incomeinfo.Add(_SJKJSE, "SJKJSE")
        incomeinfo.Add("05", "bbz")
        Dim empCollect As New Collection
        Dim ryIdt As String = _XM + _ZJLX + _ZJHM
        ' The record is attached to a shared entry only when the staff key exists; otherwise the
        ' entries go into a new collection that nothing outside this method holds.
        If CommonData._staffs.Contains(ryIdt) Then
            empCollect = CommonData._staffs(ryIdt)
        End If
        Dim subIncomeCollect As New Collection
        If empCollect.Contains("income") Then
            subIncomeCollect = empCollect("income")
        Else
            empCollect.Add(subIncomeCollect, "income")
        End If
        ' Any earlier "0103" entry is removed first because Collection.Add throws on a duplicate
        ' key, so the record replaces rather than adds.
        If subIncomeCollect.Contains("0103") Then
            subIncomeCollect.Remove("0103")
        End If
        subIncomeCollect.Add(incomeinfo, "0103")
    End Sub

    '保存到“报表计算需要的信息”中,传入参数为“收入所属时期起(pSssqq)和“收入所属时期止(pSssqz)”
    Public Sub saveReportsInfo(pSssqq As String, pSssqz As String)
        ' Twenty positional items: identity, three fixed codes, the period bounds, then the
        ' amounts, ending with an empty string. The exempt total is formatted here because mssre
        ' is a Double.
        Dim rIncome As New ArrayList
        rIncome.Add(_XM)
        rIncome.Add(_ZJLX)
        rIncome.Add(_ZJHM)
        rIncome.Add("156")
        rIncome.Add("0100")
        rIncome.Add("0103")
        rIncome.Add(pSssqq)
        rIncome.Add(pSssqz)
        rIncome.Add(_YCXBC)
        rIncome.Add(Format(mssre, "0.00"))
        rIncome.Add("0.00")
        rIncome.Add("0.00")
        rIncome.Add(_KCBZ)
        rIncome.Add(_SYSLJS)
        rIncome.Add(_SL)
        rIncome.Add(_SSKCS)
        rIncome.Add(_YKJSE)
        rIncome.Add(_PZJMSE)
        rIncome.Add(_SJKJSE)
        rIncome.Add("")

        Dim empCollect As New Collection
        Dim ryIdt As String = _XM + _ZJLX + _ZJHM
        If CommonData._staffs.Contains(ryIdt) Then
            empCollect = CommonData._staffs(ryIdt)
        End If
        Dim subReportCollect As New Collection
        If empCollect.Contains("report") Then
            subReportCollect = empCollect("report")
        End If

        Dim tmpKey As String = "0103-0100"
        ' A count of zero covers both a missing "report" entry and an empty one; only this branch
        ' attaches the collection to the staff entry.
        If 0 < subReportCollect.Count Then
            ' A line already under this key is replaced, as saveInfo replaces its entry.
            If subReportCollect.Contains(tmpKey) Then subReportCollect.Remove(tmpKey)
            subReportCollect.Add(rIncome, tmpKey)
        Else
            subReportCollect.Add(rIncome, tmpKey)
            empCollect.Add(subReportCollect, "report")
        End If
    End Sub

    Public Overrides Function ToString() As String
        Dim buf As New StringBuilder
        ' Output starts with the "0103" tag and ends with a tab; split on vbTab, it gives the tag
        ' at index 0 and the nineteen fields at 1 to 19, the layout the array constructor reads.
        buf.Append("0103" + vbTab)
        buf.Append(_XM + vbTab)
        buf.Append(_ZJLX + vbTab)
        buf.Append(_ZJHM + vbTab)
        buf.Append(_YCXBC + vbTab)
        buf.Append(_SNPJGZ + vbTab)
        buf.Append(_SJJNYL + vbTab)
        buf.Append(_SJJNYLBX + vbTab)
        buf.Append(_SJJNSYBX + vbTab)
        buf.Append(_SJJNZFGJJ + vbTab)
        buf.Append(_BCSDE + vbTab)
        buf.Append(_SJGZNX + vbTab)
        buf.Append(_CYJSGZNX + vbTab)
        buf.Append(_KCBZ + vbTab)
        buf.Append(_SYSLJS + vbTab)
        buf.Append(_SL + vbTab)
        buf.Append(_SSKCS + vbTab)
        buf.Append(_YKJSE + vbTab)
        buf.Append(_PZJMSE + vbTab)
        buf.Append(_SJKJSE + vbTab)
        Return buf.ToString
    End Function

    ''' <summary>
    ''' Copies the nineteen stored fields and the exempt total. The delete flag of this record
    ''' stays as it was.
    ''' </summary>
    Public Sub setAllValue(ByRef param As TerminationCompensationRecord)
        ' Fields are assigned directly, so no setter runs: there is no recalculation, no
        ' validation and no message box from chkRyHm.
        _XM = param._XM
        _ZJLX = param._ZJLX
        _ZJHM = param._ZJHM
        _YCXBC = param._YCXBC
        _SNPJGZ = param._SNPJGZ
        _SJJNYL = param._SJJNYL
        _SJJNYLBX = param._SJJNYLBX
        _SJJNSYBX = param._SJJNSYBX
        _SJJNZFGJJ = param._SJJNZFGJJ
        _BCSDE = param._BCSDE
        _SJGZNX = param._SJGZNX
        _CYJSGZNX = param._CYJSGZNX
        _KCBZ = param._KCBZ
        _SYSLJS = param._SYSLJS
        _SL = param._SL
        _SSKCS = param._SSKCS
        _YKJSE = param._YKJSE
        _PZJMSE = param._PZJMSE
        _SJKJSE = param._SJKJSE
        mssre = param.mssre
    End Sub

End Class
