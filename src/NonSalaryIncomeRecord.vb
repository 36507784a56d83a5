''非工资薪金收入
Public Class NonSalaryIncomeRecord

    ''姓名
    Private _XM As String
    ''证件类型
    Private _ZJLX As String
    ''证件号码
    Private _ZJHM As String
    ''工作单位
    Private _GZDW As String
    ''所得项目
    Private _SDXM As String
    ''项目明细
    Private _XMMX As String
    ''收入额
    Private _SRE As String
    ''费用扣除标准
    Private _KCBZ As String
    ''允许扣除税费
    Private _YXKCSF As String
    ''允许扣除的捐赠额
    Private _GYXJZE As String
    ''应纳税所得额
    Private _YNSSDE As String
    ''税率
    Private _SL As String
    ''速算扣除数
    Private _SSKCS As String
    ''应扣缴税额
    Private _YKJSE As String
    ''减免税额
    Private _PZJMSE As String
    ''实缴（退）税额
    Private _SJKJSE As String

    Private _isDel As String = True

    Private tabNm As String = "非工资薪金收入"

    ''构造函数一
    Public Sub New()

    End Sub

    ''构造函数二
    Public Sub New(ByVal param As String())
        ' Fills the sixteen fields from param(1) through param(16) in declaration order, so
        ' param(0) is never read and the array needs at least 17 elements. For example, param(1)
        ' becomes the name and param(16) the actual withheld tax. Setters are bypassed here, so no
        ' number formatting, tax recalculation or staff lookup happens.
        _XM = param(1)
        _ZJLX = param(2)
        _ZJHM = param(3)
        _GZDW = param(4)
        _SDXM = param(5)
        _XMMX = param(6)
        _SRE = param(7)
        _KCBZ = param(8)
        _YXKCSF = param(9)
        _GYXJZE = param(10)
        _YNSSDE = param(11)
        _SL = param(12)
        _SSKCS = param(13)
        _YKJSE = param(14)
        _PZJMSE = param(15)
        _SJKJSE = param(16)
    End Sub

    ''各属性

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
            ' Setting the ID number runs the staff check at once. PersonName and IdType must
            ' already be set, or chkRyHm shows a message and the employer is not filled in from
            ' the staff data.
            chkRyHm()
        End Set
    End Property

    Public Property Employer() As String
        Get
            Return _GZDW
        End Get
        Set(ByVal value As String)
            _GZDW = value
        End Set
    End Property

    Public Property IncomeItem() As String
        Get
            Return _SDXM
        End Get
        Set(ByVal value As String)
            _SDXM = value
        End Set
    End Property

    Public Property IncomeDetailItem() As String
        Get
            Return _XMMX
        End Get
        Set(ByVal value As String)
            _XMMX = value
        End Set
    End Property

    Public Property IncomeAmount() As String
        Get
            Return _SRE
        End Get
        Set(ByVal value As String)
            ' Every numeric setter follows this pattern. When CommonData.chkPosNum returns an
            ' empty string, the setter exits and the field keeps its previous value.
            If "".Equals(
                            CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            ' Val reads the leading numeric part of the text, and Format gives it two decimals.
            ' For example, "12.5" becomes "12.50" and "300" becomes "300.00".
            value = Format(Val(value), "0.00")
            _SRE = value
        End Set
    End Property

    Public Property DeductionBase() As String
        Get
            Return _KCBZ
        End Get
        Set(ByVal value As String)
            If "".Equals(
                            CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _KCBZ = value
        End Set
    End Property

    Public Property DeductibleTax() As String
        Get
            Return _YXKCSF
        End Get
        Set(ByVal value As String)
            If "".Equals(
                            CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _YXKCSF = value
        End Set
    End Property

    Public Property AllowedDonation() As String
        Get
            Return _GYXJZE
        End Get
        Set(ByVal value As String)
            If "".Equals(
                            CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _GYXJZE = value
        End Set
    End Property

    Public Property YNSSDE() As String
        Get
            Return _YNSSDE
        End Get
        Set(ByVal value As String)
            If "".Equals(
                            CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _YNSSDE = value
            ' Storing the taxable amount starts a chain: rate and quick deduction, then withheld
            ' tax, then actual tax. IncomeItem and ExemptedTax should be set first, because the
            ' lookups use _SDXM and the final subtraction uses _PZJMSE. Any rate or tax values set
            ' earlier through their own setters are overwritten by this chain.
            setSlSskcs()
        End Set
    End Property

    Public Property TaxRate() As String
        Get
            Return _SL
        End Get
        Set(ByVal value As String)
            If "".Equals(
                            CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            ' The rate keeps up to eight decimals with no trailing zeros. For example, 0.2 gives
            ' "0.2" and 0.035 gives "0.035". Setting the rate directly does not recompute the tax
            ' amounts.
            value = Format(Val(value), "0.0######")
            _SL = value
        End Set
    End Property

    Public Property QuickDeductionAmount() As String
        Get
            Return _SSKCS
        End Get
        Set(ByVal value As String)
            If "".Equals(
                            CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _SSKCS = value
        End Set
    End Property

    Public Property WithheldTax() As String
        Get
            Return _YKJSE
        End Get
        Set(ByVal value As String)
            If "".Equals(
                            CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _YKJSE = value
        End Set
    End Property

    Public Property ExemptedTax() As String
        Get
            Return _PZJMSE
        End Get
        Set(ByVal value As String)
            If "".Equals(
                            CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _PZJMSE = value
        End Set
    End Property

    Public Property ActualWithheldTax() As String
        Get
            Return _SJKJSE
        End Get
        Set(ByVal value As String)
            If "".Equals(
                            CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _SJKJSE = value
        End Set
    End Property

    ''' <summary>
    ''' Returns _isDel, which is set only by its initializer in this class.
    ''' </summary>
    Public Function isDel()
        Return _isDel
    End Function

    Private Sub setSlSskcs()
        ' Looks up the rate and the quick deduction from the income item and the taxable amount,
        ' then recomputes the withheld tax.
        _SL = CommonData.getWjTaxRate(_SDXM, _YNSSDE)
        _SSKCS = CommonData.getWjSSKCS(_SDXM, _YNSSDE)
        setYkjse()
    End Sub

    ''计算应扣缴税额
    Private Sub setYkjse()
        ' Withheld tax is the taxable amount times the rate, minus the quick deduction, and is
        ' floored at zero. For example, 10000 × 0.2 − 0 = 2000.00, while 1000 × 0.1 − 210 = −110,
        ' which is stored as 0.00.
        Dim tmDouYkjse As Double = Val(_YNSSDE) * Val(_SL) - Val(_SSKCS)
        If tmDouYkjse <= 0 Then
            tmDouYkjse = 0
        End If
        _YKJSE = tmDouYkjse.ToString("0.00")
        setSjkjse()
    End Sub


    ''计算实际扣缴税额
    Private Sub setSjkjse()
        ' Actual tax is the withheld tax minus the exempted tax, with two decimals. For example,
        ' 2000.00 − 500 gives "1500.00". Nothing floors this result, so an exemption larger than
        ' the tax makes it negative.
        _SJKJSE = Format(Val(_YKJSE) - Val(_PZJMSE), "0.00")
    End Sub

    ''员工核验3个条件
    Private Sub chkRyHm()
        ' The name and ID type are part of the staff key. If either is empty, the check stops
        ' after the message and the employer is left unchanged.
        If "".Equals(_XM) Or _XM Is Nothing Then
            MsgBox("姓名不可以为空!")
            Return
        End If

        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            MsgBox("身份证类型不可以为空!")
            Return
        End If

        ' The staff key is name, ID type and ID number joined with no separator. checkData,
        ' saveInfo and saveReportsInfo build the same key.
        Dim tmpkey = _XM & _ZJLX & _ZJHM
        If _staffs.Contains(tmpkey) Then
        Else
            MsgBox("人员在员工基础信息表中不存在,请确认!")
            Return
        End If

        ' Each staff entry is a Collection that may hold keyed sub-collections: "basicInfo" is
        ' read here, and "income" and "report" are filled by the save methods.
        Dim ry As Collection = _staffs(tmpkey)
        Dim ryjbInfo As New ArrayList

        If (ry.Contains("basicInfo")) Then
            ryjbInfo = ry("basicInfo")

            ' Employer comes from item 18 (工作单位) of the person's basicInfo list.
            _GZDW = ryjbInfo(18)
        End If

    End Sub


    ''前台用数据检验
    Public Function checkData(ByVal pId As String, ByRef pSfzhm As Collection)
        ' Each required-field failure adds its message and clears cRet without returning, so one
        ' row can report several missing fields.
        Dim cRet As Boolean = True

        ''附表全部空返回
        If "".Equals(_XM) And "".Equals(IdNumber) Or _XM Is Nothing And
            IdNumber Is Nothing Then
            ' A row with no name and no ID number counts as a blank row and passes without any
            ' checks.
            Return True
        End If

        ''------------必填项目-----------
        ''姓名
        If "".Equals(_XM) Or _XM Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的" & "姓名不可以为空】")
            hasErr = True
            cRet = False
        End If
        ''证件类型
        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的" & "身份证类型不可以为空】")
            hasErr = True
            cRet = False
        End If
        ''证件号码
        If "".Equals(_ZJHM) Or _ZJHM Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的" & "身份证件号码不可以为空】")
            hasErr = True
            cRet = False
        End If

        ' pSfzhm is passed ByRef so the caller can share it across rows. Its key is ID type, ID
        ' number and detail item. The first row with a given combination registers it; a later row
        ' with the same combination is reported as a duplicate.
        Dim tmpSfzhmkey As String = _ZJLX & _ZJHM & _XMMX
        If pSfzhm.Contains(tmpSfzhmkey) Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行" &
                             "证照号码存在重复】")
            hasErr = True
            cRet = False
        Else
            Dim tmpVal As New Collection

            tmpVal.Add(_ZJHM, "zjhm")
            pSfzhm.Add(tmpVal, tmpSfzhmkey)
        End If

        ' srMxLst holds each distinct ID type and number once. srZjlen goes up only when a new
        ' person first appears, so it counts people rather than rows.
        If Not srMxLst.Contains(_ZJLX & _ZJHM) Then
            srMxLst.Add(_ZJLX & _ZJHM, _
                         _ZJLX & _ZJHM)
            srZjlen += 1
        End If

        ''存在的人员
        Dim ryKey As String = _XM & _ZJLX & _ZJHM
        ' An unknown person ends the check here with False. The message depends on whether the key
        ' is found in _statffWs, and the income duplicate check below is skipped.
        If (Not _staffs.Contains(ryKey)) Then
            If _statffWs.Contains(ryKey) Then
                CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，只能填写非外籍人员相关信息】")
                hasErr = True
                Return False
            Else
                CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" _
                           & _XM & "的人员在员工信息表中不存在】")
                hasErr = True
                Return False
            End If
        End If

        Dim ry As Collection = _staffs(ryKey)
        Dim ryIncome As New Collection

        ' If the person has no saved income yet, the empty collection means no detail item can
        ' match.
        If (ry.Contains("income")) Then
            ryIncome = ry.item("income")
        End If

        ''1人之下所缴唯一
        If ryIncome.Contains(_XMMX) Then
            ' A detail item already saved for this person is reported and hasErr is set.
            CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM &
                              "，姓名为" _
                           & _XM & "的人员明细项目存在重复】")
            hasErr = True
        End If

        Return cRet
    End Function


    ''保存人员相关信息 
    Public Sub saveInfo()
        '空行跳过，同 checkData（空行没有明细代码作键）
        If "".Equals(_XM) And "".Equals(_ZJHM) Or _XM Is Nothing And _ZJHM Is Nothing Then Return
        '--保存收入明细表
        Dim KinOfSj As New Collection

        ' The first sixteen entries are positional, in the same field order as the constructor.
        ' The keyed entries added afterward follow them in the same Collection.
        KinOfSj.Add(_XM)
        KinOfSj.Add(_ZJLX)
        KinOfSj.Add(_ZJHM)
        KinOfSj.Add(_GZDW)
        KinOfSj.Add(_SDXM)
        KinOfSj.Add(_XMMX)
        KinOfSj.Add(_SRE)
        KinOfSj.Add(_KCBZ)
        KinOfSj.Add(_YXKCSF)
        KinOfSj.Add(_GYXJZE)
        KinOfSj.Add(_YNSSDE)
        KinOfSj.Add(_SL)
        KinOfSj.Add(_SSKCS)
        KinOfSj.Add(_YKJSE)
        KinOfSj.Add(_PZJMSE)
        KinOfSj.Add(_SJKJSE)

        ''收入额 、免税收入 、允许扣除的税费、费用扣除标准 、累计扣除成本、
        ''应纳税所得额、 税率、 速算扣除数、应扣缴税额、 减免税额、 实缴税额
        KinOfSj.Add(_SRE, "SRE")
        ' The "MSSRE" entry is always stored as "0.00", because this record has no field of its
        ' own for it.
        KinOfSj.Add("0.00", "MSSRE")
        KinOfSj.Add(_YXKCSF, "YXKCSF")
        KinOfSj.Add(_KCBZ, "FYKCBZ")
        KinOfSj.Add(_GYXJZE, "ZYKCJZE")
        KinOfSj.Add(_YNSSDE, "YNSSDE")

        KinOfSj.Add(_SL, "SL")
        ' QuickDeductionAmount simply returns _SSKCS, so this stores the same value as the field.
        KinOfSj.Add(QuickDeductionAmount, "SSKCS")
        KinOfSj.Add(_YKJSE, "YKJSE")
        KinOfSj.Add(_PZJMSE, "PZJMSE")
        KinOfSj.Add(_SJKJSE, "SJKJSE")

        KinOfSj.Add("11", "bbz")

        Dim ryVal As New Collection

        Dim ryKey As String = _XM & _ZJLX & _ZJHM
        ' If the person is not in _staffs, ryVal stays a new, unattached Collection, so the income
        ' built here is not stored anywhere.
        If _staffs.Contains(ryKey) Then
            ryVal = _staffs(ryKey)
        End If

        Dim ryIncome As New Collection
        If (ryVal.Contains("income")) Then
            ryIncome = ryVal.item("income")
        Else
            ryVal.Add(ryIncome, "income")
        End If

        ' Collection.Add raises an error on a duplicate key, so an earlier entry with the same
        ' detail item is removed first. Saving the row again therefore replaces it.
        If (ryIncome.Contains(_XMMX)) Then
            ryIncome.Remove(_XMMX)
        End If

        ryIncome.Add(KinOfSj, _XMMX)

    End Sub


    ''保存人员报表信息
    Public Sub saveReportsInfo(ByVal pSssqq As String, ByVal pSssqz As String)
        ' The report row is a fixed-order list of twenty values. It includes the constants "156"
        ' and "0.00", the two period arguments after the detail item, and an empty string at the
        ' end.
        Dim KinOfReport As New ArrayList

        KinOfReport.Add(_XM)
        KinOfReport.Add(_ZJLX)
        KinOfReport.Add(_ZJHM)
        KinOfReport.Add("156")
        KinOfReport.Add(_SDXM)
        KinOfReport.Add(_XMMX)
        KinOfReport.Add(pSssqq)
        KinOfReport.Add(pSssqz)
        KinOfReport.Add(_SRE)
        KinOfReport.Add("0.00")
        KinOfReport.Add(_YXKCSF)
        KinOfReport.Add(_GYXJZE)

        KinOfReport.Add(_KCBZ)
        KinOfReport.Add(_YNSSDE)
        KinOfReport.Add(_SL)
        KinOfReport.Add(QuickDeductionAmount)
        KinOfReport.Add(_YKJSE)
        KinOfReport.Add(_PZJMSE)
        KinOfReport.Add(_SJKJSE)
        KinOfReport.Add("")

        Dim ryVal As New Collection
        Dim ryKey As String = _XM & _ZJLX & _ZJHM
        If _staffs.contains(ryKey) Then
            ryVal = _staffs.item(ryKey)
        End If

        Dim tmpryReports As New Collection
        If (ryVal.contains("report")) Then
            tmpryReports = ryVal.item("report")
        End If

        ' A second line for the same detail item and income item pair replaces the first.
        Dim reportKey As String = _XMMX & "-" & _SDXM
        ' A non-empty report collection was taken from ryVal and is already attached, so only the
        ' row is replaced or added. Otherwise the new collection is attached under "report" after
        ' its first row.
        If (0 < tmpryReports.Count) Then
            ''此人收入明细中包括多项 ''说明已插入ryreports
            If tmpryReports.contains(reportKey) Then tmpryReports.remove(reportKey)
            tmpryReports.add(KinOfReport, reportKey)
        Else
            ''此人第一笔收入明细
            tmpryReports.add(KinOfReport, reportKey)
            ryVal.add(tmpryReports, "report")
        End If

    End Sub

    ''转换为string
    Overrides Function ToString() As String
        ' Builds a tab-separated line that starts with the detail item and then lists the fields
        ' in constructor order. A tab follows the last field as well.
        Dim sb As New System.Text.StringBuilder
        sb.Append(_XMMX & vbTab)
        sb.Append(_XM & vbTab)
        sb.Append(_ZJLX & vbTab)
        sb.Append(_ZJHM & vbTab)
        sb.Append(_GZDW & vbTab)
        sb.Append(_SDXM & vbTab)
        sb.Append(_XMMX & vbTab)
        sb.Append(_SRE & vbTab)
        sb.Append(_KCBZ & vbTab)
        sb.Append(_YXKCSF & vbTab)
        sb.Append(_GYXJZE & vbTab)
        sb.Append(_YNSSDE & vbTab)
        sb.Append(_SL & vbTab)
        sb.Append(_SSKCS & vbTab)
        sb.Append(_YKJSE & vbTab)
        sb.Append(_PZJMSE & vbTab)
        sb.Append(_SJKJSE & vbTab)

        Return sb.tostring()
    End Function

    ''设置各属性
    Public Sub setAllValue(ByRef param As NonSalaryIncomeRecord)
        ' Copies the fields directly, so no formatting, tax chain or staff check runs, and _isDel
        ' and tabNm keep this instance's values.
        _XM = param._XM
        _ZJLX = param._ZJLX
        _ZJHM = param._ZJHM
        _GZDW = param._GZDW
        _SDXM = param._SDXM
        _XMMX = param._XMMX
        _SRE = param._SRE
        _KCBZ = param._KCBZ
        _YXKCSF = param._YXKCSF
        _GYXJZE = param._GYXJZE
        _YNSSDE = param._YNSSDE
        _SL = param._SL
        _SSKCS = param._SSKCS
        _YKJSE = param._YKJSE
        _PZJMSE = param._PZJMSE
        _SJKJSE = param._SJKJSE
    End Sub

End Class
