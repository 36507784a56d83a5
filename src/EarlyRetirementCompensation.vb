''' <summary>
''' Holds one row of the early-retirement lump-sum compensation template, keeping every value as a
''' string. Property setters validate input through CommonData, format amounts, and start a
''' recalculation chain: chkQdsysljs, then setYkjse, then setSjkjse. checkData checks the row
''' against shared CommonData state: the staff register keyed by name, type and number, the error
''' list, and a caller-supplied collection of numbers already seen. saveInfo and saveReportsInfo
''' then write the row into that person's staff entry under "0104" and "0104-0100". Because
''' checkData treats an existing "0104" income entry as a duplicate, checking a person after saving
''' them reports a duplicate.
''' </summary>
Public Class EarlyRetirementCompensation
    Private _XM As String               '姓名
    Private _ZJLX As String             '证件类型
    Private _ZJHM As String             '证件号码
    Private _YCXBCE As String           '一次性补偿收入
    Private _TQTXYFS As String          '办理提前退休手续至法定退休年龄的实际年度数
    Private _KCBZ As String             '当月(次)扣除费用标准
    Private _SYSLJS As String           '总分次均衡计算后的应纳税所得额
    Private _SL As String               '税率
    Private _SSKCS As String            '速算扣除数
    Private _YKJSE As String            '应扣缴税额
    Private _PZJMSE As String           '本期（次）减（免）税额
    Private _SJKJSE As String           '本期（次）实际扣缴税额

    ''' <summary>
    ''' Returned by isDel; nothing shown here changes it after declaration.
    ''' </summary>
    Private _isDel As String = True

    ''' <summary>
    ''' Prefixes every message checkData adds to CommonData.errMsg.
    ''' </summary>
    Private tabNm As String = "内退一次性补偿"

    Public Sub New()
        ' The deduction standard starts from the shared constant, so chkQdsysljs has a standard
        ' before one is typed in.
        _KCBZ = gsConstModel.getGsConst._FWJ_KCBZ
    End Sub
    ''' <summary>
    ''' Fields are filled straight from the array, bypassing the setters' checks, formatting and
    ''' recalculation, so stored results are taken as given. Element 0 is not read, and the constant
    ''' default for _KCBZ is replaced by param(6). Indices 1 to 12 follow the same order ToString
    ''' writes after its leading "0104".
    ''' </summary>
    Public Sub New(ByVal param As String())
        _KCBZ = gsConstModel.getGsConst._FWJ_KCBZ
        _XM = param(1)
        _ZJLX = param(2)
        _ZJHM = param(3)
        _YCXBCE = param(4)
        _TQTXYFS = param(5)
        _KCBZ = param(6)
        _SYSLJS = param(7)
        _SL = param(8)
        _SSKCS = param(9)
        _YKJSE = param(10)
        _PZJMSE = param(11)
        _SJKJSE = param(12)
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
            ' chkRyHm runs on every assignment and can show message boxes, so name and type should
            ' be set before the number or it reports them as empty.
            chkRyHm()
        End Set
    End Property
    Public Property CompensationAmount() As String
        Get
            Return _YCXBCE
        End Get
        Set(ByVal value As String)
            ' An empty result from chkPosNum means the input was rejected: the stored value stays
            ' unchanged and no recalculation runs. The setters below follow the same pattern.
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            ' For example, "1234.5" is stored as "1234.50".
            value = Val(value).ToString("0.00")
            _YCXBCE = value
            ' Recomputes taxable income, rate, quick deduction, payable tax and actual tax,
            ' overwriting any values entered by hand.
            chkQdsysljs()
        End Set
    End Property
    Public Property EarlyMonths() As String
        Get
            Return _TQTXYFS
        End Get
        Set(ByVal value As String)
            ' Only what chkPosInteger accepts is stored; this value is the divisor in chkQdsysljs.
            If "".Equals(CommonData.chkPosInteger(value)) Then
                Exit Property
            End If
            _TQTXYFS = value
            '=一次性补偿收入/办理提前退休手续至法定退休年龄的实际年度数-费用标准
            chkQdsysljs()
        End Set
    End Property
    Public Property DeductionStandard() As String
        Get
            Return _KCBZ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Val(value).ToString("0.00")
            ' Reruns chkQdsysljs so the new standard takes effect at once.
            _KCBZ = value
            chkQdsysljs()
        End Set
    End Property
    Public Property TaxableIncome() As String
        Get
            Return _SYSLJS
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Val(value).ToString("0.00")
            ' Nothing is recalculated here, and a later change to amount, years or standard
            ' overwrites this value.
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
            ' Keeps up to seven decimals, so 0.2 becomes "0.2" and 0.03 becomes "0.03".
            value = Val(value).ToString("0.0######")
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
            value = Val(value).ToString("0.00")
            _SSKCS = value
        End Set
    End Property
    Public Property PayableTax() As String
        Get
            Return _YKJSE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Val(value).ToString("0.00")
            ' ActualTax is not updated here; only ApprovedReduction and the recalculation chain
            ' refresh it.
            _YKJSE = value
        End Set
    End Property
    Public Property ApprovedReduction() As String
        Get
            Return _PZJMSE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Val(value).ToString("0.00")
            ' Recomputes ActualTax through setSjkjse.
            _PZJMSE = value
            setSjkjse()
        End Set
    End Property
    Public Property ActualTax() As String
        Get
            Return _SJKJSE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Val(value).ToString("0.00")
            ' A value set directly stays only until the next recalculation.
            _SJKJSE = value
        End Set
    End Property
    '=一次性补偿收入/办理提前退休手续至法定退休年龄的实际年度数-费用标准 可能存在小于0的情况，若小于0则，取0
    '　=(总分次均衡计算后的应纳税所得额 * 税率)  - 速算扣除数      可能存在小于0的情况，若小于0则，取0 
    '”修改“= 应缴所得税额 – 本期（次）减（免）税额	
    Private Sub chkQdsysljs()

        '一次性补偿收入/办理提前退休手续至法定退休年龄的实际年度数-费用标准 可能存在小于0的情况，若小于0则，取0
        Dim a As Double
        ' Example: 120000 / 4 - 3500 = 26500. Val turns empty or non-numeric text into 0.
        a = (Val(_YCXBCE) / Val(_TQTXYFS)) - Val(_KCBZ)

        If (a <= 0) Then
            a = 0
        End If
        ' Stores the double's default string form, such as "26500", rather than "0.00" formatting.
        _SYSLJS = a

        '则套用对应的税率、速算扣除数填列
        _SL = CommonData.getTaxRat(_SYSLJS)
        _SSKCS = CommonData.getSSKCS(_SYSLJS)

        ' Rate and quick deduction must be set before this call, because setYkjse reads both.
        setYkjse()
    End Sub
    '应扣缴所得税额   
    Private Sub setYkjse()
        ' Example: with taxable income 26500, if getTaxRat gave 0.2 and getSSKCS gave 555, then
        ' 26500 * 0.2 - 555 = 4745.00. A zero or negative result is stored as 0.00.
        Dim a As Double = Val(_SYSLJS) * Val(_SL) - Val(_SSKCS)
        If (a <= 0) Then
            a = 0
        End If
        _YKJSE = a.ToString("0.00")

        setSjkjse()
    End Sub
    '本期实际扣缴所得税额（净额）
    '=“应扣缴所得税额（净额）”-“本期（次）减（免）税额”
    Private Sub setSjkjse()
        ' There is no floor at zero here, unlike the two steps before it. A reduction larger than
        ' the payable tax gives a negative value, stored in the double's default string form.
        _SJKJSE = Val(_YKJSE) - Val(_PZJMSE)
    End Sub

    ''' <summary>
    ''' Declared without a return type, so it returns Object.
    ''' </summary>
    Public Function isDel()
        Return _isDel
    End Function
    '员工姓名和证件号码验证
    Private Sub chkRyHm()
        ' An empty number skips every check. A Nothing number does not equal "", so it goes on to
        ' the checks below.
        If "".Equals(_ZJHM) Then
            Exit Sub
        ElseIf "".Equals(_XM) Or _XM Is Nothing Then
            MsgBox("姓名不可以为空!")
            Exit Sub
        ElseIf "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            MsgBox("身份证类型不可以为空!")
            Exit Sub
        Else
            ' Name, type and number are joined with no separator; checkData, saveInfo and
            ' saveReportsInfo build the same key.
            Dim tStr As String = _XM & _ZJLX & _ZJHM
            If Not CommonData._staffs.Contains(tStr) Then
                MsgBox("人员在员工基础信息表中不存在,请确认!")
                Exit Sub
            End If
        End If
    End Sub
    '对内存中数据进行检查检证
    '支持C15单元格和D15单元格都为空的情况  返回true
    '支持C15单元格和D15单元格都不为空的情况     返回true
    '   不支持单元格之中的任意一个为空的情况   返回false同时输出校验意见
    '对应的证件号码判断是否存在重复的现象  + 是否在员工花名册中存在

    ''' <summary>
    ''' 检查内存中数校验
    ''' </summary>
    ''' <param name="pId">行号</param>
    ''' <param name="pSfzhm"> 身份证号码列表</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function checkData(ByVal pId As String, ByRef pSfzhm As Collection)
        ' rslt collects every failure so one row can add several messages; only the staff-lookup
        ' failures return early.
        Dim rslt As Boolean = True

        '（1）C15单元格的数据和D15单元格的数据同时不为空或同时为空
        '如有任意一个单元格为空，请在第17列错误校验意见中填列详细意见。 
        Dim tmpStr1 As String
        Dim tmpStr2 As String
        ' And binds tighter than Or, so this skips only when both are empty or both are Nothing.
        ' Such a row counts as blank and passes.
        If "".Equals(_XM) And "".Equals(IdNumber) Or _XM Is Nothing And IdNumber Is Nothing Then Return True
        '检查姓名信息
        If "".Equals(_XM) Or _XM Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的姓名不可以为空】")
            CommonData.hasErr = True
            rslt = False
        End If

        '检查身份证类型信息
        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的身份证类型不可以为空】")
            CommonData.hasErr = True
            rslt = False
        End If

        '检查身份证号码
        If "".Equals(_ZJHM) Or _ZJHM Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的身份证件号码不可以为空】")
            CommonData.hasErr = True
            rslt = False
        End If
        ' This key uses type and number without the name; it serves both the duplicate collection
        ' and srMxLst.
        tmpStr1 = _ZJLX & _ZJHM
        '2、证照号码仍不可重复
        '相同身份证号码在同一报告期和税款所属期内，只能填写一行记录。如有错误，请在第17列错误校验意见中填列详细意见。 
        If pSfzhm.Contains(tmpStr1) Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行证照号码存在重复】")
            CommonData.hasErr = True
            rslt = False
        Else
            Dim colvalue As New Collection
            colvalue.Add(_ZJHM, "zjhm")
            ' The first row with a given key registers a nested collection holding the number
            ' under "zjhm", and later rows with that key are flagged. The caller must pass the
            ' same collection for every row.
            pSfzhm.Add(colvalue, tmpStr1)
        End If

        ' srZjlen counts distinct type-and-number pairs over all calls, whether or not the row
        ' passes.
        If Not CommonData.srMxLst.Contains(tmpStr1) Then '证件数加1
            CommonData.srMxLst.Add(tmpStr1, tmpStr1)
            CommonData.srZjlen += 1
        End If

        '检查员工是否存在
        tmpStr2 = _XM & _ZJLX & _ZJHM
        Dim tState As Object   '员工信息
        If Not CommonData._staffs.Contains(tmpStr2) Then
            '检查时发现登记的人员中
            '   如果在外籍人员中存在  提示【**人员已被登记为外籍人员】
            '   如果在国内人员系统中存在  提示【**人员未登记为外籍人员】
            If CommonData._statffWs.Contains(tmpStr2) Then
                CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，只能填写非外籍人员相关信息】")
                CommonData.hasErr = True
                Return False
            End If

            CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" & _XM & "的人员在员工信息表中不存在】")
            CommonData.hasErr = True
            Return False
        End If

        tState = CommonData._staffs(tmpStr2)
        Dim collstate As New Collection '所有的状态

        ' An entry without "income" leaves an empty collection, so the duplicate check below
        ' passes.
        If tState.Contains("income") Then collstate = CType(tState("income"), Collection)

        ' "0104" is the key saveInfo writes, so any person already saved by this template,
        ' including this row, is flagged.
        If collstate.Contains("0104") Then
            CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" & _XM & "的人员存在重复!")
            CommonData.hasErr = True
            rslt = False
        End If
        ' Val gives 0 for blank or non-numeric text, so those values fail here as well.
        If 0 >= Val(_TQTXYFS) Then
            CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" & _XM & "的人员的办理提前退休手续至法定退休年龄的实际月份数不可以为空或者小于0的数")
            CommonData.hasErr = True
            rslt = False
        End If

        Return rslt
    End Function

    '======保存相关信息========
    Public Sub saveInfo()
        Dim value As New Collection
        value.Add(_XM)      '0
        value.Add(_ZJLX)    '1
        value.Add(_ZJHM)    '2
        value.Add(_YCXBCE)  '3
        value.Add(_TQTXYFS)     '4
        value.Add(_KCBZ)     '5
        value.Add(_SYSLJS)  '6
        value.Add(_SL)      '7
        value.Add(_SSKCS)   '8
        value.Add(_YKJSE)   '9
        value.Add(_PZJMSE)  '10
        value.Add(_SJKJSE)  '11
        '收入额
        value.Add(Format(Val(value(4)), "0.00"), "SRE")    '12
        '免税收入
        value.Add("0.00", "MSSRE")                   '13
        '税前扣除项目合计
        value.Add("0.00", "YXKCSF")                   '14

        value.Add(_KCBZ, "FYKCBZ")        '15 减除费用标准

        '16 允许扣除的捐赠额
        value.Add("0.00", "ZYKCJZE")                   '16

        ' Collection indices start at 1, so value(7) to value(12) read _SYSLJS to _SJKJSE, and
        ' value(4) in "SRE" reads _YCXBCE, whatever the trailing 0-based labels say.
        value.Add(value(7), "YNSSDE")                       '17  应纳所得额
        value.Add(value(8), "SL")                       '18   税率
        value.Add(value(9), "SSKCS")                       '19   速算扣除数
        value.Add(value(10), "YKJSE")                      '20   应缴所得税额
        value.Add(value(11), "PZJMSE")                      '21   减免税额
        value.Add(value(12), "SJKJSE")          '22   实际扣缴税额

        value.Add("04", "bbz")                      '报表种(认定）

        Dim psf As New Collection
        Dim tmpid As String = _XM & _ZJLX & _ZJHM
        ' When no staff entry exists, psf stays a local collection that is not stored in _staffs,
        ' so the income written below is kept nowhere shared.
        If CommonData._staffs.Contains(tmpid) Then
            psf = CType(CommonData._staffs(tmpid), Collection)
        End If

        '=======处理明细=====
        '所的所得(目前只有工资)
        Dim income As New Collection
        If psf.Contains("income") Then
            income = CType(psf("income"), Collection)
        Else
            psf.Add(income, "income")
        End If
        ' Removing first makes a repeated save replace the row, since Collection.Add fails on an
        ' existing key.
        If income.Contains("0104") Then income.Remove("0104") '可能已经保存过
        income.Add(value, "0104")
    End Sub

    Public Sub saveReportsInfo(ByVal pSssqq As String,
                               ByVal pSssqz As String)
        ''====报表(不根据序列号，只会保存一行)
        Dim tPsf As New Collection
        ' Builds a 20-item row with fixed codes "156", "0100" and "0104". Each person keeps one
        ' report row under "0104-0100", and a later call replaces it.
        Dim reportInfo As New ArrayList
        reportInfo.Add(_XM) '0
        reportInfo.Add(_ZJLX) '1
        reportInfo.Add(_ZJHM) '2
        reportInfo.Add("156") '3
        reportInfo.Add("0100")  '4 报表种类
        reportInfo.Add("0104") '5 明细种类
        reportInfo.Add(pSssqq) '6 所属期起
        reportInfo.Add(pSssqz) '7 所属期止
        reportInfo.Add(_YCXBCE)    '8 
        reportInfo.Add("0.00")    '9
        reportInfo.Add("0.00") '10
        reportInfo.Add("0.00") '11
        reportInfo.Add(_KCBZ) '12
        reportInfo.Add(_SYSLJS) '13
        reportInfo.Add(_SL) '14
        reportInfo.Add(_SSKCS) '15
        reportInfo.Add(_YKJSE) '16
        reportInfo.Add(_PZJMSE) '17
        reportInfo.Add(_SJKJSE) '18 '本期实补退税额
        reportInfo.Add("") '19

        Dim tmpid As String = _XM & _ZJLX & _ZJHM
        ' As in saveInfo, a missing staff entry leaves tPsf as an unattached local collection.
        If CommonData._staffs.Contains(tmpid) Then
            tPsf = CType(CommonData._staffs(tmpid), Collection)
        End If

        '=======处理报表=====
        Dim tReports As New Collection

        If tPsf.Contains("report") Then
            tReports = CType(tPsf("report"), Collection)
        End If

        Dim tmp As String = "0104-0100"
        ' With existing rows, tReports is the collection taken from tPsf and is updated in place;
        ' otherwise the new collection is attached under "report".
        If 0 < tReports.Count Then
            If tReports.Contains(tmp) Then tReports.Remove(tmp)
            tReports.Add(reportInfo, tmp)
        Else '报表序列里面没有数据
            tReports.Add(reportInfo, tmp)
            tPsf.Add(tReports, "report")
        End If
    End Sub


    '返回值
    Public Overrides Function ToString() As String
        Dim tmp As New System.Text.StringBuilder
        ' Writes tab-separated fields with a trailing tab. Splitting the result on tabs gives an
        ' array whose indices 1 to 12 match what New(param) reads.
        tmp.Append("0104" & vbTab)
        tmp.Append(_XM & vbTab)
        tmp.Append(_ZJLX & vbTab)
        tmp.Append(_ZJHM & vbTab)
        tmp.Append(_YCXBCE & vbTab)
        tmp.Append(_TQTXYFS & vbTab)
        tmp.Append(_KCBZ & vbTab)
        tmp.Append(_SYSLJS & vbTab)
        tmp.Append(_SL & vbTab)
        tmp.Append(_SSKCS & vbTab)
        tmp.Append(_YKJSE & vbTab)
        tmp.Append(_PZJMSE & vbTab)
        tmp.Append(_SJKJSE & vbTab)

        Return tmp.ToString
    End Function

    ''' <summary>
    ''' Copies the twelve data fields directly, without _isDel or tabNm and without recalculating
    ''' anything.
    ''' </summary>
    Public Sub setAllValue(ByRef param As EarlyRetirementCompensation)
        _XM = param._XM
        _ZJLX = param._ZJLX
        _ZJHM = param._ZJHM
        _YCXBCE = param._YCXBCE
        _TQTXYFS = param._TQTXYFS
        _KCBZ = param._KCBZ
        _SYSLJS = param._SYSLJS
        _SL = param._SL
        _SSKCS = param._SSKCS
        _YKJSE = param._YKJSE
        _PZJMSE = param._PZJMSE
        _SJKJSE = param._SJKJSE
    End Sub

End Class
