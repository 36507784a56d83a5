''' <summary>
''' Holds one row of an annuity-payment withholding table as formatted strings and keeps its derived
''' tax fields in step as inputs change. Setting the payment amount, account balance or unpaid
''' annuity amount runs setNjynssde, which computes the taxable amount, fetches rate and quick
''' deduction for the per-period share, then calls setYnssde and setSjkjse to fill the tax due and
''' actual withheld tax. The payment mode sets the period divisor yf used by that chain, so it must
''' be set before amounts for the divisor to apply. checkData validates the row against the shared
''' lookups in commonData, and saveInfo and saveReportsInfo then file the row under the person's
''' staff entry keyed by "0114".
''' </summary>
Public Class AnnuityWithholdingRecord
    Dim _XM As String '姓名 （必填）
    Dim _ZJLX As String '证件类型 （必填）
    Dim _ZJHM As String '证件号码 （必填）
    Dim _ZFFS As String '支付方式（必选）
    Dim _ZFJE As String '支付金额 （必填）
    Dim _GRZHYE As String '个人账户余额 
    Dim _WSNJJE As String '未缴纳年金金额 
    Dim _YNSSDE As String '应纳税所得额 （必填）
    Dim _SL As String
    Dim _SSKCS As String
    Dim _YNSE As String
    Dim _SJKJSE As String
    ''' <summary>
    ''' Returned by isDel; the Boolean True is converted to a String when assigned.
    ''' </summary>
    Dim _isDel As String = True
    Dim tabNm As String = "支付年金扣缴表"
    ''' <summary>
    ''' Period divisor for the tax calculation; it starts at 1 so the divisions in setNjynssde and
    ''' setYnssde work before any payment mode is set.
    ''' </summary>
    Dim yf = 1

    Sub New()

    End Sub

    ''' <summary>
    ''' Reads param(1) through param(12); param(0) is ignored, and the stored values are taken as
    ''' given without recalculating any derived field.
    ''' </summary>
    Sub New(ByVal param() As String)
        _XM = param(1)
        _ZJLX = param(2)
        _ZJHM = param(3)
        _ZFFS = param(4)
        ' Runs right after the payment mode is stored so yf matches it before any later
        ' recalculation.
        Call setYfs()
        _ZFJE = param(5)
        _GRZHYE = param(6)
        _WSNJJE = param(7)
        _YNSSDE = param(8)
        _SL = param(9)
        _SSKCS = param(10)
        _YNSE = param(11)
        _SJKJSE = param(12)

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
            '证件号码状态变化
            Call chkRyHm()
        End Set

    End Property

    Property PaymentMode() As String

        Get
            Return _ZFFS '支付方式
        End Get

        Set(ByVal value As String)
            _ZFFS = value
            '支付方式 -> 获取月份数
            Call setYfs()
        End Set

    End Property

    Private Sub setYfs()
        '月份数<<-支付方式 
        If "20".Equals(_ZFFS) Then
            yf = 1
        ElseIf "30".Equals(_ZFFS) Then
            yf = 3
        ElseIf "40".Equals(_ZFFS) Then
            yf = 12
        ElseIf "50".Equals(_ZFFS) Then
            yf = 12
        End If
    End Sub


    Property PaymentAmount() As String

        Get
            Return _ZFJE '支付金额 
        End Get


        Set(ByVal value As String)
            ' A value that commonData.chkPosNum maps to an empty string is rejected and the old
            ' amount stays.
            If "".Equals(commonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            ' An unchanged amount, compared numerically after rounding to two decimals, skips the
            ' recalculation.
            If Val(value) = Val(_ZFJE) Then
                Return
            End If
            _ZFJE = value
            '获取应纳税所得额
            Call setNjynssde()
        End Set

    End Property

    Property PersonalAccountBalance() As String

        Get
            Return _GRZHYE
        End Get

        Set(ByVal value As String)
            If "".Equals(commonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            If Val(_GRZHYE) = Val(value) Then
                Return
            End If
            _GRZHYE = value
            '计算 应纳税所得额
            If Val(_ZFJE) = 0 Then
                Return
            End If
            Call setNjynssde()
        End Set
    End Property

    Property UntaxedAnnuityAmount() As String

        Get
            Return _WSNJJE
        End Get

        Set(ByVal value As String)
            If "".Equals(commonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            If Val(_WSNJJE) = Val(value) Then
                Return
            End If
            _WSNJJE = value
            '计算 应纳税所得额
            If Val(_ZFJE) = 0 Then
                Return
            End If
            Call setNjynssde()
        End Set

    End Property

    Private Sub setNjynssde()
        Dim njCqje As Double = 0
        ' A zero balance leaves the ratio at 0, so the whole payment becomes taxable and division
        ' by zero is avoided.
        If 0 <> Val(_GRZHYE) Then
            njCqje = Val(_WSNJJE) / Val(_GRZHYE)
        End If
        ' Example: payment 10000, balance 50000, unpaid 10000 gives ratio 0.2 and taxable 10000 ×
        ' 0.8 = 8000.00.
        Dim Ynssde As Double = Val(_ZFJE) * (1 - njCqje)
        ' A ratio above 1, when the unpaid amount exceeds the balance, would make this negative,
        ' so it is clamped to 0.00.
        If 0 <= Ynssde Then
            _YNSSDE = Format(Ynssde, "0.00")
        Else
            _YNSSDE = "0.00"
        End If


        ' Rate and quick deduction are looked up for the per-period share; with mode "30" (yf 3)
        ' the 8000.00 above becomes 2666.67.
        _SL = commonData.getTaxRat(Format((Val(_YNSSDE) / yf), "0.00"))
        _SSKCS = commonData.getSSKCS(Format(Val(_YNSSDE) / yf, "0.00"))
        Call setYnssde()
    End Sub

    Property YNSSDE() As String

        Get
            Return _YNSSDE
        End Get

        Set(ByVal value As String)
            ' Stores the taxable amount without recomputing rate or tax, unlike the amount
            ' setters.
            If "".Equals(commonData.chkPosNum(value)) Then
                Return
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
            ' Setting the rate directly does not recompute the tax due; only setNjynssde does
            ' that.
            If "".Equals(commonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            If Val(value) = Val(_SL) Then
                Return
            End If
            _SL = value
        End Set

    End Property

    Property QuickDeduction() As String

        Get
            Return _SSKCS
        End Get

        Set(ByVal value As String)
            ' Like the rate setter, this stores the deduction without recalculating the tax.
            If "".Equals(commonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            If Val(value) = Val(_SSKCS) Then
                Return
            End If
            _SSKCS = value
        End Set

    End Property

    Property YNSE() As String

        Get
            Return _YNSE
        End Get

        Set(ByVal value As String)
            '计算 已缴税额
            If "".Equals(commonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            If Val(value) = Val(_YNSE) Then
                Return
            End If
            ' A changed tax due is copied into the actual withheld tax at once.
            _YNSE = value
            Call setSjkjse()
        End Set

    End Property

    Private Sub setYnssde()
        ' The per-period tax is scaled back by yf; with 8000.00, yf 3, rate 0.10 and deduction 0
        ' it is (2666.67 × 0.10 − 0) × 3 = 800.00. The string rate and deduction are converted to
        ' numbers here.
        Dim Ynsse = (Val(_YNSSDE) / yf * _SL - _SSKCS) * yf
        ' A deduction larger than the per-period tax would give a negative result, so it is
        ' floored at zero.
        If Ynsse <= 0 Then
            Ynsse = 0
        End If

        _YNSE = Format(Ynsse, "0.00")
        Call setSjkjse()
    End Sub

    Private Sub setSjkjse()
        ' The actual withheld tax always equals the tax due when recomputed; a differing value can
        ' only come from ActualTaxableAmount.
        _SJKJSE = _YNSE
    End Sub

    Property ActualTaxableAmount() As String

        Get
            Return _SJKJSE
        End Get

        Set(ByVal value As String)
            If "".Equals(commonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            If Val(value) = Val(_SJKJSE) Then
                Return
            End If
            _SJKJSE = value
        End Set

    End Property


    Function isDel()
        Return _isDel
    End Function

    Function checkData(ByVal pId As String, _
                       ByRef pSfzhm As Collection)
        Dim isTrue = True

        Dim objzjhmlx As Collection
        Dim objXmZjlxZjhm As Object
        Dim keyvalue As Collection

        '判断是否必填项非空
        If "".Equals(_XM) And "".Equals(IdNumber) Or _XM Is Nothing And IdNumber Is Nothing Then
            ' And binds tighter than Or, so a row passes untouched when name and number are both
            ' empty strings or both Nothing.
            Return True
        End If
        If "".Equals(_XM) Or _XM Is Nothing Then
            commonData.errMsg.Add("【" + tabNm + "模板：第[" + pId + "]行人的姓名不可以为空】")
            commonData.hasErr = True
            isTrue = False
        End If

        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            commonData.errMsg.Add("【" + tabNm + "模板：第[" + pId + "]行人的身份证类型不可以为空】")
            commonData.hasErr = True
            isTrue = False
        End If

        If "".Equals(_ZJHM) Or _ZJHM Is Nothing Then
            commonData.errMsg.Add("【" + tabNm + "模板：第[" + pId + "]行人的身份证件号码不可以为空】")
            commonData.hasErr = True
            isTrue = False
        End If

        '判断证照号码是否存在
        Dim zjlxhm As String = _ZJLX + _ZJHM
        If pSfzhm.Contains(zjlxhm) Then
            commonData.errMsg.Add("【" + tabNm + "模板：第[" + pId + "]行证照号码存在重复】")
            commonData.hasErr = True
            isTrue = False
        Else
            '证件类型
            objzjhmlx = New Collection
            objzjhmlx.Add(_ZJHM, "zjhm")
            ' Registers the number in the caller's collection so a later row with the same key is
            ' reported as a duplicate.
            pSfzhm.Add(objzjhmlx, zjlxhm)
        End If

        ' Counts each distinct type-plus-number once across the shared commonData.srMxLst.
        If Not commonData.srMxLst.Contains(zjlxhm) Then
            '插入
            commonData.srMxLst.Add(zjlxhm, zjlxhm)
            commonData.srZjlen += 1
        End If

        '判断员工信息表中是否存在
        Dim keyvalue1 As String = _XM + _ZJLX + _ZJHM
        If (Not commonData._staffs.Contains(keyvalue1)) Then
            If (commonData._statffWs.Contains(keyvalue1)) Then
                commonData.errMsg.Add("【" + tabNm + "模板第[" + pId + "]行，只能填写非外籍人员相关信息】")
                commonData.hasErr = True
                ' A person found only in commonData._statffWs stops the check here and skips the
                ' duplicate test below.
                Return False
            Else
                commonData.errMsg.Add("【" + tabNm + "模板第[" + pId + "]行，证照号码为" + _ZJHM + "，姓名为" + _XM + "的人员在员工信息表中不存在】")
                commonData.hasErr = True
                isTrue = False
            End If
        End If

        '检查数据重复情况
        keyvalue = New Collection
        If commonData._staffs.Contains(keyvalue1) Then
            objXmZjlxZjhm = commonData._staffs(keyvalue1)
            If objXmZjlxZjhm.Contains("income") Then
                keyvalue = objXmZjlxZjhm("income")
            End If
        End If

        ' An existing "0114" income entry is what saveInfo writes, so checkData must run for a row
        ' before that row is saved or it reports itself.
        If keyvalue.Contains("0114") Then
            commonData.errMsg.Add("【" + tabNm + "模板第[" + pId + "]行，证照号码为" + _ZJHM + "，姓名为" + _XM + "的人员存在重复!")
            commonData.hasErr = True
            isTrue = False
        End If

        Return isTrue
    End Function


    '更新人员信息以及获取人员信息
    Private Sub chkRyHm()
        ' An empty number skips all checks; Nothing does not match "" and goes on to the name
        ' check.
        If "".Equals(_ZJHM) Then
            Return
        End If
        '判断信息的合理性 检查姓名是否存在
        If "".Equals(_XM) Or _XM Is Nothing Then
            MsgBox("姓名不可以为空!")
            Return
        End If
        '判断信息的合理性 检查证件类型是否存在
        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            MsgBox("身份证类型不可以为空!")
            Return
        End If

        Dim keyvalue1 As String = _XM + _ZJLX + _ZJHM

        '员工信息表中检索不到
        If (Not commonData._staffs.Contains(keyvalue1)) Then
            MsgBox("人员在员工基础信息表中不存在,请确认!")
            Return
        End If

    End Sub

    Sub saveInfo()
        Dim obj As New Collection
        ' The first twelve items are positional in field order; the keyed items after them repeat
        ' some values under fixed names with zeros for unused columns.
        obj.Add(_XM)
        obj.Add(_ZJLX)
        obj.Add(_ZJHM)
        obj.Add(_ZFFS)
        obj.Add(_ZFJE)
        obj.Add(_GRZHYE)
        obj.Add(_WSNJJE)
        obj.Add(_YNSSDE)
        obj.Add(_SL)
        obj.Add(_SSKCS)
        obj.Add(_YNSE)
        obj.Add(_SJKJSE)
        obj.Add(_ZFJE, "SRE")
        obj.Add("0.00", "MSSRE")
        obj.Add("0.00", "YXKCSF")
        obj.Add("0.00", "FYKCBZ")
        obj.Add("0.00", "ZYKCJZE")
        obj.Add(_YNSSDE, "YNSSDE")
        obj.Add(_SL, "SL")
        obj.Add(_SSKCS, "SSKCS")
        obj.Add(_YNSE, "YKJSE")
        obj.Add("0.00", "PZJMSE")
        obj.Add(_SJKJSE, "SJKJSE")
        obj.Add("08", "bbz")

        Dim xmzjZjhmObj As Collection = New Collection

        Dim keyvalue1 As String = _XM + _ZJLX + _ZJHM


        If commonData._staffs.Contains(keyvalue1) Then
            xmzjZjhmObj = commonData._staffs(keyvalue1)
        End If

        Dim xmzjZjhmObjIncome As Collection = New Collection
        If xmzjZjhmObj.Contains("income") Then
            xmzjZjhmObjIncome = xmzjZjhmObj("income")
        Else
            ' A staff entry without an income collection gets a new one attached, so later rows
            ' find it.
            xmzjZjhmObj.Add(xmzjZjhmObjIncome, "income")
        End If


        ' Removing first lets a later save replace the row, since Collection.Add fails on an
        ' existing key.
        If xmzjZjhmObjIncome.Contains("0114") Then
            xmzjZjhmObjIncome.Remove("0114")
        End If
        xmzjZjhmObjIncome.Add(obj, "0114")
    End Sub

    Sub saveReportsInfo(ByVal pSssqq As String, ByVal pSssqz As String)
        ' Twenty items in fixed positions, as the index comments mark; the blank at the end is
        ' item 19.
        Dim obj As New ArrayList
        obj.Add(_XM)  '0
        obj.Add(_ZJLX)  '1
        obj.Add(_ZJHM)  '2
        obj.Add("156")  '3
        obj.Add("0100")  '4
        obj.Add("0114")  '5
        obj.Add(pSssqq)   '6
        obj.Add(pSssqz)  '7
        obj.Add(_ZFJE)  '8
        obj.Add("0.00")   '9
        obj.Add("0.00")
        obj.Add("0.00")
        obj.Add("0.00")
        obj.Add(_YNSSDE)  '13
        obj.Add(_SL)
        obj.Add(_SSKCS)
        obj.Add(_YNSE)
        obj.Add("0.00")
        obj.Add(_SJKJSE)
        obj.Add("")

        Dim xmzjZjhmObjKey As String = _XM + _ZJLX + _ZJHM
        Dim xmzjZjhmObj As New Collection
        If commonData._staffs.Contains(xmzjZjhmObjKey) Then
            xmzjZjhmObj = commonData._staffs(xmzjZjhmObjKey)
        End If

        Dim xmzjZjhmObjIncome As New Collection
        If xmzjZjhmObj.Contains("report") Then
            xmzjZjhmObjIncome = xmzjZjhmObj("report")
        End If
        ' A line already under this key, from an earlier row for the same person, is replaced.
        Dim incomeKey As String = "0114-0100"
        If 0 < xmzjZjhmObjIncome.Count Then
            If xmzjZjhmObjIncome.Contains(incomeKey) Then xmzjZjhmObjIncome.Remove(incomeKey)
            xmzjZjhmObjIncome.Add(obj, incomeKey)
        Else
            xmzjZjhmObjIncome.Add(obj, incomeKey)
            xmzjZjhmObj.Add(xmzjZjhmObjIncome, "report")
        End If
    End Sub

    Public Overrides Function toString() As String
        Dim Str As New System.Text.StringBuilder
        ' Fields are tab-separated behind the "0114" tag, and a tab also follows the last field.
        Str.Append("0114" + vbTab)
        Str.Append(_XM + vbTab)
        Str.Append(_ZJLX + vbTab)
        Str.Append(_ZJHM + vbTab)
        Str.Append(_ZFFS + vbTab)
        Str.Append(_ZFJE + vbTab)
        Str.Append(_GRZHYE + vbTab)
        Str.Append(_WSNJJE + vbTab)
        Str.Append(_YNSSDE + vbTab)
        Str.Append(_SL + vbTab)
        Str.Append(_SSKCS + vbTab)
        Str.Append(_YNSE + vbTab)
        Str.Append(_SJKJSE + vbTab)

        Return Str.ToString
    End Function

    ''' <summary>
    ''' yf is not copied; it is derived again from the copied payment mode.
    ''' </summary>
    Public Sub setAllValue(ByRef param As AnnuityWithholdingRecord)
        ' Derived fields are copied as they stand rather than recomputed, so the copy matches the
        ' source exactly.
        _XM = param._XM
        _ZJLX = param._ZJLX
        _ZJHM = param._ZJHM
        _ZFFS = param._ZFFS
        Call setYfs()
        _ZFJE = param._ZFJE
        _GRZHYE = param._GRZHYE
        _WSNJJE = param._WSNJJE
        _YNSSDE = param._YNSSDE
        _SL = param._SL
        _SSKCS = param._SSKCS
        _YNSE = param._YNSE
        _SJKJSE = param._SJKJSE

    End Sub

End Class
