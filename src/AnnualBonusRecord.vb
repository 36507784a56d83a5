''' <summary>
''' Holds one row of the annual one-off bonus sheet as two-decimal strings, and recomputes the tax
''' figures when key inputs change. Setting IdNumber finds the person in CommonData._staffs by name,
''' id type and number. It then reads the monthly salary from their 0101 income entry and runs a
''' chain of private setters, each calling the next. The chain derives the salary shortfall, the
''' monthly rate base, the rate and quick deduction, the taxable amount, the tax payable and the
''' actual withheld tax. checkData validates a row against the shared error list and the staff
''' table; saveInfo stores the row under the person's income key 0102, and saveReportsInfo stores a
''' report line under 0102-0100.
''' </summary>
Public Class AnnualBonusRecord
    ''' <summary>
    ''' Amounts are held as strings that the setters format to two decimals. The calculation chain
    ''' also writes the derived fields (_GZYKCBZCE onward), overwriting any value set through their
    ''' public properties.
    ''' </summary>
    Private _XM, _ZJLX, _ZJHM As String
    Private _QNYCXJJ, _DYZCGZ, _GZYKCBZCE As String
    Private _QDSLJS, _YNSSDE, _SL, _SSKCS, _YKJSE, _PZJMSE, _SJKJSE As String
    ''' <summary>
    ''' Starts from the shared constant; the array constructor and DeductionStandard can replace it.
    ''' </summary>
    Private _KCBZ As String = gsConstModel.getGsConst()._FWJ_KCBZ
    ''' <summary>
    ''' Declared as String but initialised with True, so isDel returns the text form of True;
    ''' nothing in this class changes it.
    ''' </summary>
    Private _isDel As String = True
    ''' <summary>
    ''' Prefixes every message that checkData adds.
    ''' </summary>
    Private tabNm As String = "全年一次性奖金收入"

    Sub New()

    End Sub
    ''' <summary>
    ''' Loads fields straight from positions 1 through 14 with no validation or recalculation, so
    ''' the array needs at least 15 elements. Position 0 is skipped; ToString writes the 0102 code
    ''' there, and a tab split of its output lines up with these indexes.
    ''' </summary>
    Sub New(ByVal param() As String)
        _XM = param(1)
        _ZJLX = param(2)
        _ZJHM = param(3)
        _QNYCXJJ = param(4)
        _DYZCGZ = param(5)
        _KCBZ = param(6)
        _GZYKCBZCE = param(7)
        _QDSLJS = param(8)
        _YNSSDE = param(9)
        _SL = param(10)
        _SSKCS = param(11)
        _YKJSE = param(12)
        _PZJMSE = param(13)
        _SJKJSE = param(14)
    End Sub

    Property PersonName() As String
        Get
            Return _XM
        End Get
        Set(ByVal value As String)
            _XM = value
        End Set
    End Property

    Property IdType() As String
        Get
            Return _ZJLX
        End Get
        Set(ByVal value As String)
            _ZJLX = value
        End Set
    End Property
    Property IdNumber() As String
        Get
            Return _ZJHM
        End Get
        Set(ByVal value As String)
            _ZJHM = value
            ' The lookup runs only when the number is set, so PersonName and IdType must be set
            ' first; otherwise chkRyHm shows a message and the amounts stay as they were.
            chkRyHm()
        End Set
    End Property

    Property AnnualBonus() As String
        Get
            Return _QNYCXJJ
        End Get
        Set(ByVal value As String)
            ' When chkPosNum returns an empty result, the old value stays and no recalculation
            ' runs. An accepted input is normalised, e.g. "1200" becomes "1200.00".
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _QNYCXJJ = value
            ' Re-derives the rate base and everything after it from the new bonus and the stored
            ' shortfall, so the shortfall must already be current.
            setSysljs()
        End Set
    End Property
    Property MonthlyTaxableSalary() As String
        Get
            Return _DYZCGZ
        End Get
        Set(ByVal value As String)
            ' Storing the salary does not recompute the shortfall or the tax. Setting IdNumber
            ' overwrites it when the person has a 0101 income entry.
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _DYZCGZ = value
        End Set
    End Property
    Property DeductionStandard() As String
        Get
            Return _KCBZ
        End Get
        Set(ByVal value As String)
            ' setZcgzJfdkcbzCe reads this value through the property, but setting it triggers no
            ' recalculation.
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _KCBZ = value
        End Set
    End Property
    Property ExcessOverDeduction() As String
        Get
            Return _GZYKCBZCE
        End Get
        Set(ByVal value As String)
            ' The chain only stores zero or a negative value here, and this setter validates with
            ' chkNegNum rather than chkPosNum.
            If "".Equals(CommonData.chkNegNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _GZYKCBZCE = value
        End Set
    End Property
    Property MonthlyTaxableAmount() As String
        Get
            Return _QDSLJS
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _QDSLJS = value
        End Set
    End Property
    Property YNSSDE() As String
        Get
            Return _YNSSDE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _YNSSDE = value
        End Set
    End Property
    Property TaxRate() As String
        Get
            Return _SL
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _SL = value
        End Set
    End Property
    Property QuickDeduction() As String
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
    Property TaxPayable() As String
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
    Property ReliefAmount() As String
        Get
            Return _PZJMSE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _PZJMSE = value
            ' Only the final figure is refreshed; the tax payable is read as it was last computed.
            setSjkjse()
        End Set
    End Property
    Property ActualWithheldTax() As String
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

    ''' <summary>
    ''' Salary = SRE − MSSRE − the item at position 23 of the 0101 entry, floored at 0. E.g. SRE
    ''' 5000, MSSRE 0 and item 800 give 4200.00; a result of -200 gives 0.00. With no income
    ''' collection or no 0101 entry the salary keeps its old value, but the chain still runs.
    ''' </summary>
    Private Sub setDyzcgzsr(ByVal pPk As String)
        Dim tDbmc As Object = CommonData._staffs(pPk)
        Dim tIncoe As Object, tSrMxInfo As Object, tSrVal As Double
        If tDbmc.Contains("income") Then
            tIncoe = tDbmc("income")
            If tIncoe.Contains("0101") Then
                tSrMxInfo = tIncoe("0101")
                tSrVal = Val(tSrMxInfo("SRE")) - Val(tSrMxInfo("MSSRE")) - Val(tSrMxInfo(23))
                If tSrVal > 0 Then
                    _DYZCGZ = Format(tSrVal, "0.00")
                Else
                    _DYZCGZ = "0.00"
                End If

            End If
        End If
        setZcgzJfdkcbzCe()
    End Sub
    ''' <summary>
    ''' E.g. salary 3000 with a deduction of 3500 gives -500.00, and salary 5000 gives 0.00. The
    ''' result lowers the bonus base in setSysljs.
    ''' </summary>
    Private Sub setZcgzJfdkcbzCe()
        ' A zero or positive difference is entered as 0 (the grid header, calc7).
        _GZYKCBZCE = Format(Math.Min(Val(_DYZCGZ) - Val(DeductionStandard), 0), "0.00")
        setSysljs()
    End Sub
    ''' <summary>
    ''' Bonus plus shortfall divided by 12 picks the rate and quick deduction; e.g. bonus 12500 and
    ''' shortfall -500 give 1000.00. The lookups receive the formatted string. A base of zero or
    ''' less forces rate 0.0 and deduction 0.00.
    ''' </summary>
    Private Sub setSysljs()
        Dim tQdsljs As Double = (Val(_QNYCXJJ) + Val(_GZYKCBZCE)) / 12
        _QDSLJS = Format(tQdsljs, "0.00")
        If tQdsljs > 0 Then
            _SL = CommonData.getTaxRat(_QDSLJS)
            _SSKCS = CommonData.getSSKCS(_QDSLJS)
        Else
            _SL = "0.0"
            _SSKCS = "0.00"
        End If
        setYnssde()
    End Sub
    ''' <summary>
    ''' The taxable amount is the whole bonus plus shortfall, not the twelfth, and is zeroed when
    ''' the base is not positive; with the numbers above it is 12000.00.
    ''' </summary>
    Private Sub setYnssde()
        If Val(_QDSLJS) > 0 Then
            _YNSSDE = Format((Val(_QNYCXJJ) + Val(_GZYKCBZCE)), "0.00")
        Else
            _YNSSDE = "0.00"
        End If
        setYkjse()
    End Sub
    ''' <summary>
    ''' Tax payable = taxable × rate − quick deduction, clamped at 0, with the rate string used as
    ''' Val reads it; e.g. 12000 × 0.03 − 0 gives 360.00.
    ''' </summary>
    Private Sub setYkjse()
        Dim tYkjse As Double = (Val(_YNSSDE) * Val(_SL)) - Val(_SSKCS)
        If tYkjse <= 0 Then
            tYkjse = 0
        End If
        _YKJSE = tYkjse.ToString("0.00")
        setSjkjse()
    End Sub
    ''' <summary>
    ''' Relief is subtracted with no lower bound, so relief above the tax gives a negative figure,
    ''' e.g. 360 − 400 = -40.00.
    ''' </summary>
    Private Sub setSjkjse()
        _SJKJSE = Format((Val(TaxPayable) - Val(_PZJMSE)), "0.00")
    End Sub

    ''' <summary>
    ''' Returns True for an empty row (name and number both empty, or both Nothing) without touching
    ''' shared state. Otherwise each problem adds a message to CommonData.errMsg and sets hasErr; a
    ''' missing field does not stop the later checks.
    ''' </summary>
    Public Function checkData(ByVal pId As String, ByRef pSfzhm As Collection)
        Dim tRet As Boolean
        tRet = True
        If ("".Equals(_XM) And "".Equals(IdNumber)) Or (_XM Is Nothing And IdNumber Is Nothing) Then
            Return True
        End If
        If "".Equals(_XM) Or _XM Is Nothing Then
            CommonData.errMsg.Add("【" + tabNm + "模板：第[" + pId + "]行人的姓名不可以为空】")
            CommonData.hasErr = True
            tRet = False
        End If
        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            CommonData.errMsg.Add("【" + tabNm + "模板：第[" + pId + "]行人的身份证类型不可以为空】")
            CommonData.hasErr = True
            tRet = False
        End If
        If "".Equals(_ZJHM) Or _ZJHM Is Nothing Then
            CommonData.errMsg.Add("【" + tabNm + "模板：第[" + pId + "]行人的身份证件号码不可以为空】")
            CommonData.hasErr = True
            tRet = False
        End If
        Dim tSfzhm, tSfzhm2 As String
        Dim tZjMx As Collection

        ' pSfzhm is passed in by the caller, so across calls with the same collection the first
        ' row with a given id type and number is recorded and later ones are reported as
        ' duplicates.
        tSfzhm = _ZJLX + _ZJHM
        If pSfzhm.Contains(tSfzhm) Then
            CommonData.errMsg.Add("【" + tabNm + "模板：第[" + pId + "]行证照号码存在重复】")
            CommonData.hasErr = True
            tRet = False
        Else
            tZjMx = New Collection
            tZjMx.Add(_ZJHM, "zjhm")
            pSfzhm.Add(tZjMx, tSfzhm)
        End If
        ' Each id pair is added to srMxLst once, and srZjlen grows only when a new pair is added.
        If Not CommonData.srMxLst.Contains(tSfzhm) Then
            CommonData.srMxLst.Add(tSfzhm, tSfzhm)
            CommonData.srZjlen = CommonData.srZjlen + 1
        End If

        tSfzhm2 = _XM + _ZJLX + _ZJHM
        ' An unknown person ends the check with False at once; the _statffWs lookup only changes
        ' which message is given.
        If Not CommonData._staffs.Contains(tSfzhm2) Then
            If CommonData._statffWs.Contains(tSfzhm2) Then
                CommonData.errMsg.Add("【" + tabNm + "模板第[" + pId + "]行，只能填写非外籍人员相关信息】")
                CommonData.hasErr = True
                Return False
            End If
            CommonData.errMsg.Add("【" + tabNm + "模板第[" + pId + "]行，证照号码为" + _ZJHM + "，姓名为" + _XM + "的人员在员工信息表中不存在】")
            CommonData.hasErr = True
            Return False
        End If
        Dim tGrzl As Object, tSrMx As Collection
        tGrzl = CommonData._staffs(tSfzhm2)
        tSrMx = New Collection
        If tGrzl.Contains("income") Then
            tSrMx = tGrzl("income")
        End If
        ' An existing 0102 entry fails the check, including one written by saveInfo, so checkData
        ' must run before the rows it validates are saved.
        If tSrMx.Contains("0102") Then
            CommonData.errMsg.Add("【" + tabNm + "模板第[" + pId + "]行，证照号码为" + _ZJHM + "，姓名为" + _XM + "的人员存在重复!")
            CommonData.hasErr = True
            tRet = False
        End If

        Return tRet
    End Function
    ''' <summary>
    ''' An empty number returns silently. A missing name, id type or staff record shows a message
    ''' box and leaves all amounts unchanged.
    ''' </summary>
    Private Sub chkRyHm()
        Dim tHm As String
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
        tHm = _XM + _ZJLX + _ZJHM
        If Not CommonData._staffs.Contains(tHm) Then
            MsgBox("人员在员工基础信息表中不存在,请确认!")
            Exit Sub
        End If
        setDyzcgzsr(tHm)
    End Sub

    Public Sub saveInfo()
        ' The first 14 items follow the constructor's positional order. The keyed items use names
        ' such as SRE and MSSRE, the same keys setDyzcgzsr reads from a 0101 entry.
        Dim tSrMx As New Collection
        tSrMx.Add(_XM)
        tSrMx.Add(_ZJLX)
        tSrMx.Add(_ZJHM)
        tSrMx.Add(_QNYCXJJ)
        tSrMx.Add(_DYZCGZ)
        tSrMx.Add(_KCBZ)
        tSrMx.Add(_GZYKCBZCE)
        tSrMx.Add(_QDSLJS)
        tSrMx.Add(_YNSSDE)
        tSrMx.Add(_SL)
        tSrMx.Add(_SSKCS)
        tSrMx.Add(_YKJSE)
        tSrMx.Add(_PZJMSE)
        tSrMx.Add(_SJKJSE)
        tSrMx.Add(_QNYCXJJ, "SRE")
        tSrMx.Add("0.00", "MSSRE")
        tSrMx.Add("0.00", "YXKCSF")
        tSrMx.Add(_KCBZ, "FYKCBZ")
        tSrMx.Add("0.00", "ZYKCJZE")
        tSrMx.Add(_YNSSDE, "YNSSDE")
        tSrMx.Add(_SL, "SL")
        tSrMx.Add(_SSKCS, "SSKCS")
        tSrMx.Add(_YKJSE, "YKJSE")
        tSrMx.Add(_PZJMSE, "PZJMSE")
        tSrMx.Add(_SJKJSE, "SJKJSE")

        tSrMx.Add("07", "bbz")
        Dim tGrInfo As New Collection, tKeyNm As String
        tKeyNm = _XM + _ZJLX + _ZJHM
        If CommonData._staffs.Contains(tKeyNm) Then
            tGrInfo = CommonData._staffs(tKeyNm)
        End If
        Dim tSrxx As New Collection
        If tGrInfo.Contains("income") Then
            tSrxx = tGrInfo("income")
        Else
            ' A new income collection is attached to the staff record when none exists.
            tGrInfo.Add(tSrxx, "income")
        End If
        ' Any earlier 0102 entry is dropped first, so saving twice leaves one bonus entry.
        If tSrxx.Contains("0102") Then
            tSrxx.Remove("0102")
        End If
        tSrxx.Add(tSrMx, "0102")
    End Sub
    Public Sub saveReportsInfo(ByVal pSssqq As String, ByVal pSssqz As String)
        ' The report line is built by position: identity, three fixed codes, the period bounds
        ' from the arguments, then the amounts with zero placeholders and a trailing empty item.
        Dim tSbxx As New ArrayList
        tSbxx.Add(_XM)
        tSbxx.Add(_ZJLX)
        tSbxx.Add(_ZJHM)
        tSbxx.Add("156")
        tSbxx.Add("0100")
        tSbxx.Add("0102")
        tSbxx.Add(pSssqq)
        tSbxx.Add(pSssqz)

        tSbxx.Add(_QNYCXJJ)
        tSbxx.Add("0.00")
        tSbxx.Add("0.00")
        tSbxx.Add("0.00")
        tSbxx.Add(_KCBZ)
        tSbxx.Add(_YNSSDE)
        tSbxx.Add(_SL)
        tSbxx.Add(_SSKCS)
        tSbxx.Add(_YKJSE)
        tSbxx.Add(_PZJMSE)
        tSbxx.Add(_SJKJSE)
        tSbxx.Add("")
        Dim tGrInfo As New Collection, tSbxxs As New Collection, tKeyNm, tKeyNm2 As String
        tKeyNm = _XM + _ZJLX + _ZJHM
        If CommonData._staffs.Contains(tKeyNm) Then
            tGrInfo = CommonData._staffs(tKeyNm)
        End If
        If tGrInfo.Contains("report") Then
            tSbxxs = tGrInfo("report")
        End If
        ' A line already under this key, from an earlier row for the same person, is replaced.
        tKeyNm2 = "0102-0100"
        If tSbxxs.Count > 0 Then
            If tSbxxs.Contains(tKeyNm2) Then tSbxxs.Remove(tKeyNm2)
            tSbxxs.Add(tSbxx, tKeyNm2)
        Else
            tSbxxs.Add(tSbxx, tKeyNm2)
            tGrInfo.Add(tSbxxs, "report")
        End If

    End Sub
    ''' <summary>
    ''' Tab-separated: the 0102 code, then the 14 fields in constructor order, with a tab after the
    ''' last field too. Splitting on tabs therefore gives 16 items: index 0 is the code and the last
    ''' is empty.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim tSbStr As New Text.StringBuilder()
        tSbStr.Append("0102" + vbTab)
        tSbStr.Append(_XM + vbTab)
        tSbStr.Append(_ZJLX + vbTab)
        tSbStr.Append(_ZJHM + vbTab)
        tSbStr.Append(_QNYCXJJ + vbTab)
        tSbStr.Append(_DYZCGZ + vbTab)
        tSbStr.Append(_KCBZ + vbTab)
        tSbStr.Append(_GZYKCBZCE + vbTab)
        tSbStr.Append(_QDSLJS + vbTab)
        tSbStr.Append(_YNSSDE + vbTab)
        tSbStr.Append(_SL + vbTab)
        tSbStr.Append(_SSKCS + vbTab)
        tSbStr.Append(_YKJSE + vbTab)
        tSbStr.Append(_PZJMSE + vbTab)
        tSbStr.Append(_SJKJSE + vbTab)
        Return tSbStr.ToString
    End Function
    ''' <summary>
    ''' Copies the 14 data fields as they stand, with no validation or recalculation; _isDel and
    ''' tabNm are not copied.
    ''' </summary>
    Public Sub setAllValue(ByRef param As AnnualBonusRecord)
        _XM = param._XM
        _ZJLX = param._ZJLX
        _ZJHM = param._ZJHM
        _QNYCXJJ = param._QNYCXJJ
        _DYZCGZ = param._DYZCGZ
        _KCBZ = param._KCBZ
        _GZYKCBZCE = param._GZYKCBZCE
        _QDSLJS = param._QDSLJS
        _YNSSDE = param._YNSSDE
        _SL = param._SL
        _SSKCS = param._SSKCS
        _YKJSE = param._YKJSE
        _PZJMSE = param._PZJMSE
        _SJKJSE = param._SJKJSE
    End Sub


End Class
