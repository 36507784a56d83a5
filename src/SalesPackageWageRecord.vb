''' <summary>
''' Holds one row of the monthly wage-income prepayment template for lump-sum sales-expense staff.
''' Every amount is kept as a string, and mssre holds a running tax-exempt total. Rows come in
''' either through the array constructor or through the property setters, which validate and format
''' each value and, for the five insurance and fund amounts, keep mssre in step. checkData then
''' checks a row against the shared CommonData staff tables and the caller's duplicate collection,
''' recording errors in CommonData.errMsg. saveInfo and saveReportsInfo write the row into the staff
''' entry's "income" and "report" collections under fixed keys, while toString serializes it as
''' tab-separated text.
''' </summary>
Public Class SalesPackageWageRecord
    Private _XM As String                           '姓名
    Private _ZJLX As String                         '证件类型
    Private _ZJHM As String                         '证照号码
    Private _CBF As String                          '承办费
    Private _SSYFS As String                        '所属月份数
    Private _DYCBF As String                        '当月承办费
    Private _JBYLJ As String                        '基本养老金
    Private _YLBXJ As String                        '医疗保险金
    Private _SYBXJ As String                        '失业保险金
    Private _GSBXJ As String                        '工伤保险金
    Private _ZFGJJ As String                        '住房公积金
    Private _GYXJZE As String
    Private _KCBZ As String                         '抵扣标准
    Private _YNSSDE As String                       '应纳税所得额
    Private _SL As String                           '税率
    Private _SSKCS As String                        '速算扣除数
    Private _YKJSE As String                        '月扣缴税额
    Private _SJKJSE As String                       '实际扣缴税额
    ''' <summary>
    ''' Declared as String, so the initial True is stored in its string form; nothing in this class
    ''' changes it afterwards, and isDel simply returns it.
    ''' </summary>
    Private _isDel As String = True                 '是否需要从DB中删除
    ''' <summary>
    ''' Template name used as the prefix of every error message that checkData adds.
    ''' </summary>
    Private tabNm As String = "实行销售费用大包干人员月工资薪金收入预缴"
    ''' <summary>
    ''' This is the sum of the five insurance and fund fields, kept only through their property
    ''' setters; the array constructor sums it from them and setAllValue copies it.
    ''' </summary>
    Private mssre As Double = 0.0                   '免税收入额
    Sub New()

    End Sub
    ''' <summary>
    ''' Index 0 of param is not read; the 18 fields come from indexes 1 to 18 in the same order that
    ''' toString writes them, so a toString line split on tabs fits here with "0110" at index 0. An
    ''' array shorter than 19 elements raises an index error.
    ''' </summary>
    Sub New(ByVal param() As String)
        ' Values are stored as given, without the validation and two-decimal formatting that the
        ' property setters apply.
        _XM = param(1)
        _ZJLX = param(2)
        _ZJHM = param(3)
        _CBF = param(4)
        _SSYFS = param(5)
        _DYCBF = param(6)
        _JBYLJ = param(7)
        _YLBXJ = param(8)
        _SYBXJ = param(9)
        _GSBXJ = param(10)
        _ZFGJJ = param(11)
        _GYXJZE = param(12)
        _KCBZ = param(13)
        _YNSSDE = param(14)
        _SL = param(15)
        _SSKCS = param(16)
        _YKJSE = param(17)
        _SJKJSE = param(18)
        ' Builds mssre from the raw insurance and fund strings at indexes 7 to 11, bypassing
        ' setMssre; Val reads a leading number and gives 0 for blank or non-numeric text, so
        ' "100", "50.5" and three blanks give 150.5.
        For i = 7 To 11 : mssre = mssre + Val(param(i)) : Next
    End Sub
    '配置填入属性值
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
            ' The value is stored before chkRyHm runs, and that check only shows message boxes, so
            ' a failing check never rejects it; name and ID type should be set first or the check
            ' reports them as empty.
            _ZJHM = value
            '检查人员
            chkRyHm()
        End Set
    End Property
    Public Property CostFee() As String
        Get
            Return _CBF
        End Get
        Set(ByVal value As String)
            ' Each amount setter follows this pattern: when CommonData.chkPosNum returns an empty
            ' string the assignment is dropped and the old value stays; otherwise the value is
            ' reformatted to two decimals, so "12.5" is stored as "12.50".
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Format(Val(value), "0.00")
            _CBF = value
        End Set
    End Property
    Public Property SSYFS() As String
        Get
            Return _SSYFS
        End Get
        Set(ByVal value As String)
            ' The month count is checked with chkPosInteger instead and stored as given, without
            ' reformatting.
            If "".Equals(CommonData.chkPosInteger(value)) Then Exit Property
            _SSYFS = value
        End Set
    End Property
    Public Property IncomeAmount() As String
        Get
            Return _DYCBF
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Format(Val(value), "0.00")
            _DYCBF = value
        End Set
    End Property
    Public Property BasicPensionInsurance() As String
        Get
            Return _JBYLJ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Format(Val(value), "0.00")
            ' setMssre must run before the field is overwritten because it needs the old value:
            ' replacing "100.00" with "150.00" adds 50 to mssre. The other four insurance and fund
            ' setters rely on the same order.
            setMssre(value, _JBYLJ)
            _JBYLJ = value
        End Set
    End Property
    Public Property MedicalInsurance() As String
        Get
            Return _YLBXJ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Format(Val(value), "0.00")
            setMssre(value, _YLBXJ)
            _YLBXJ = value
        End Set
    End Property
    Public Property UnemploymentInsurance() As String
        Get
            Return _SYBXJ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Format(Val(value), "0.00")
            setMssre(value, _SYBXJ)
            _SYBXJ = value
        End Set
    End Property
    Public Property WorkInjuryInsurance() As String
        Get
            Return _GSBXJ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Format(Val(value), "0.00")
            setMssre(value, _GSBXJ)
            _GSBXJ = value
        End Set
    End Property
    Public Property HousingFund() As String
        Get
            Return _ZFGJJ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Format(Val(value), "0.00")
            setMssre(value, _ZFGJJ)
            _ZFGJJ = value
        End Set
    End Property
    Public Property SpecialDeductionTotal() As String
        Get
            Return _GYXJZE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Format(Val(value), "0.00")
            _GYXJZE = value
        End Set
    End Property
    Public Property DeductionStandard() As String
        Get
            Return _KCBZ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Format(Val(value), "0.00")
            _KCBZ = value
        End Set
    End Property
    Public Property YNSSDE() As String
        Get
            Return _YNSSDE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Format(Val(value), "0.00")
            _YNSSDE = value
        End Set
    End Property
    Public Property TaxRate() As String
        Get
            Return _SL
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            ' The rate keeps at least one and at most seven decimal places, so 0.03 becomes "0.03"
            ' and 3 becomes "3.0".
            value = Format(Val(value), "0.0######")
            _SL = value
        End Set
    End Property
    Public Property QuickDeduction() As String
        Get
            Return _SSKCS
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Format(Val(value), "0.00")
            _SSKCS = value
        End Set
    End Property
    Public Property WithheldTax() As String
        Get
            Return _YKJSE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Format(Val(value), "0.00")
            _YKJSE = value
        End Set
    End Property
    Public Property ActualWithheldTax() As String
        Get
            Return _SJKJSE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Format(Val(value), "0.00")
            _SJKJSE = value
        End Set
    End Property
    '是否从托管DB中移除标记
    Public Function isDel()
        Return _isDel
    End Function
    '设置免税收入额
    Private Sub setMssre(ByVal pNewVal As String, ByVal pOldVal As String)
        ' An unset old field reads as 0 through Val, so the first assignment of a field simply
        ' adds the new amount.
        mssre = mssre + Val(pNewVal) - Val(pOldVal)
    End Sub
    'chk人员
    Private Sub chkRyHm()
        ' Stops at the first missing part, because the staff key built below concatenates name, ID
        ' type and ID number.
        If "".Equals(_XM) Or _XM Is Nothing Then
            MsgBox("姓名不可以为空!")
            Return
        End If
        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            MsgBox("身份证类型不可以为空!")
            Return
        End If
        ' Same key layout that checkData, saveInfo and saveReportsInfo use for CommonData._staffs:
        ' name "A", type "T" and number "1" give "AT1".
        Dim key As String = _XM & _ZJLX & _ZJHM
        '查询员工信息表是否有此人
        If Not CommonData._staffs.Contains(key) Then
            '无此人
            MsgBox("人员在员工基础信息表中不存在,请确认!")
            Return
        End If
    End Sub
    '验证数据
    Public Function checkData(ByVal pId As String, ByRef pSfzhm As Collection)
        '出现重复自然人抛错
        '生成收入明细表
        '对比员工基础信息表
        Dim key As String
        Dim bbb As Boolean = True
        ' And binds tighter than Or, so the row is skipped as blank only when name and ID number
        ' are both empty or both Nothing; one empty and one Nothing falls through to the checks
        ' below.
        If "".Equals(_XM) And "".Equals(IdNumber) Or _XM Is Nothing And IdNumber Is Nothing Then
            Return True
        End If

        '检测证件信息
        If "".Equals(_XM) Or _XM Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的姓名不可以为空】")
            CommonData.hasErr = True
            bbb = False
        End If
        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的身份证类型不可以为空】")
            CommonData.hasErr = True
            bbb = False
        End If
        If "".Equals(_ZJHM) Or _ZJHM Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的身份证件号码不可以为空】")
            CommonData.hasErr = True
            bbb = False
        End If

        ' Duplicates are found by ID type plus ID number across all rows sharing pSfzhm; the first
        ' occurrence registers a collection holding the number under key "zjhm", and any later one
        ' adds an error.
        Dim zzhm As String = _ZJLX & _ZJHM
        If pSfzhm.Contains(zzhm) Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行证照号码存在重复】")
            CommonData.hasErr = True
            bbb = False
        Else
            Dim cc As New Collection
            cc.Add(_ZJHM, "zjhm")
            pSfzhm.Add(cc, zzhm)
        End If
        '添加收入明细表的记录数，这个操作不论是否有报错，都先做
        If Not CommonData.srMxLst.Contains(zzhm) Then
            ' Counts each distinct type-and-number pair once in srZjlen, even for rows that
            ' already failed a check above.
            CommonData.srMxLst.Add(zzhm, zzhm)
            CommonData.srZjlen = CommonData.srZjlen + 1
        End If
        key = _XM & _ZJLX & _ZJHM
        '查询员工信息表是否有此人，有沒有重复
        If CommonData._staffs.Contains(key) Then
            '已检测
        ElseIf CommonData._statffWs.Contains(key) Then
            '已检测
            CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，只能填写非外籍人员相关信息】")
            ' Unlike the earlier checks, a person found only in _statffWs or in neither table ends
            ' validation with False at once, because the lookups below need an entry in _staffs.
            CommonData.hasErr = True
            Return False
        Else
            '无此人或者存在重复
            CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" & _XM & "的人员在员工信息表中不存在】")
            CommonData.hasErr = True
            Return False
        End If
        ' The staff entry is a keyed collection: "income" holds saved rows by category code, and
        ' "basicInfo" is read by position.
        Dim staff As Object = CommonData._staffs(key)
        '本类型下的员工信息
        Dim staffInc As New Collection
        If staff.Contains("income") Then
            staffInc = staff("income")
            '检测已经申报的数据中是否有此条记录
            If staffInc.Contains("0110") Then
                CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" & _XM & "的人员存在重复!")
                CommonData.hasErr = True
                bbb = False
            End If
        End If
        '检测员工信息中报表是否为包干人员
        If staff("basicInfo")(11) <> "包干人员" Then
            CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" & _XM & "的人员不是""包干人员""】")
            CommonData.hasErr = True
            bbb = False
        End If

        ' True only when every check above passed; a blank row returned True earlier without
        ' touching any shared collection.
        Return bbb
    End Function
    '将数据存入托管DB中
    Public Sub saveInfo()
        Dim key As String                            '员工表key
        Dim inCol As New Collection                   '收入明细表的一行的值
        ' The first 18 entries are unkeyed and follow the field order of toString, so they are
        ' read by position; the keyed entries after them repeat some fields by name, add mssre at
        ' two decimals and fill constants.
        inCol.Add(_XM)
        inCol.Add(_ZJLX)
        inCol.Add(_ZJHM)
        inCol.Add(_CBF)
        inCol.Add(_SSYFS)
        inCol.Add(_DYCBF)
        inCol.Add(_JBYLJ)
        inCol.Add(_YLBXJ)
        inCol.Add(_SYBXJ)
        inCol.Add(_GSBXJ)
        inCol.Add(_ZFGJJ)
        inCol.Add(_GYXJZE)
        inCol.Add(_KCBZ)
        inCol.Add(_YNSSDE)
        inCol.Add(_SL)
        inCol.Add(_SSKCS)
        inCol.Add(_YKJSE)
        inCol.Add(_SJKJSE)
        inCol.Add(_DYCBF, "SRE")
        inCol.Add(Format(mssre, "0.00"), "MSSRE")
        inCol.Add("0.0", "YXKCSF")
        inCol.Add(_KCBZ, "FYKCBZ")
        inCol.Add(_GYXJZE, "ZYKCJZE")
        inCol.Add(_YNSSDE, "YNSSDE")
        inCol.Add(_SL, "SL")
        inCol.Add(QuickDeduction, "SSKCS")
        inCol.Add(_YKJSE, "YKJSE")
        inCol.Add("0.00", "PZJMSE")
        inCol.Add(_SJKJSE, "SJKJSE")
        inCol.Add("09", "bbz")

        '存放员工数据的第一维集合
        Dim staff As New Collection
        key = _XM & _ZJLX & _ZJHM
        If CommonData._staffs.Contains(key) Then
            staff = CommonData._staffs(key)
        End If

        '类别下的信息
        Dim staffInc As New Collection
        '不存在income集合的时候，没有保存过，则新生成一个集合，存在的时候，读出来的集合已经有内容，无需其他处理
        If staff.Contains("income") Then
            staffInc = staff("income")
        Else
            ' Attaching the empty collection before filling it works because Collection holds a
            ' reference, so the Add below is visible through staff.
            staff.Add(staffInc, "income")
        End If

        '向第二维添加记录：如果存在，就删除后添加，不存在的时候直接添加
        If staffInc.Contains("0110") Then
            staffInc.Remove("0110")
        End If
        staffInc.Add(inCol, "0110")
    End Sub

    '将数据存入报表DB中
    Public Sub saveReportsInfo(ByVal pSssqq As String, ByVal pSssqz As String)
        Dim key As String                            '员工表key
        Dim repArr As New ArrayList                   '报表一行的值
        ' Report row of 20 positional values with no keys; besides the fields it holds fixed
        ' codes, the period bounds passed in and a blank remark at the end.
        repArr.Add(_XM)
        repArr.Add(_ZJLX)
        repArr.Add(_ZJHM)
        repArr.Add("156") '国籍
        repArr.Add("0100") '个人所得项目代码 4位 Y
        repArr.Add("0110") '工资扣缴方式   不变 4位 N
        repArr.Add(pSssqq) '所属期起 10位 YYYY-MM-DD N
        repArr.Add(pSssqz) '所属期止 10位 YYYY-MM-DD N
        repArr.Add(_DYCBF) '收入额
        ' Same exempt total as the MSSRE entry in saveInfo, formatted to two decimals from mssre.
        repArr.Add(Format(mssre, "0.00")) '免税收入
        repArr.Add("0.0")
        repArr.Add(_GYXJZE)
        repArr.Add(_KCBZ)
        repArr.Add(_YNSSDE) '应纳税所得额
        repArr.Add(_SL) '税率
        repArr.Add(QuickDeduction) '速算扣除数
        repArr.Add(_YKJSE) '月度（观察）预扣预缴税额 =计算累计预扣预缴税额-累计减免税额-累计已预扣预缴税额
        repArr.Add("0.00") '减免税额 11,2 N
        repArr.Add(_SJKJSE) '本期应补（退）税额 =本期确认的计算应纳税额-累计减免税额-税款所属期内月度（观察）预扣预缴税额之和
        repArr.Add("") ' 备注

        '存放员工数据的第一维集合
        Dim staff As New Collection
        key = _XM & _ZJLX & _ZJHM
        If CommonData._staffs.Contains(key) Then
            staff = CommonData._staffs(key)
        End If

        '类别下的信息
        Dim staffRep As New Collection
        '不存在report集合的时候，没有保存过，则新生成一个集合，存在的时候，读出来的集合已经有内容，无需其他处理
        If staff.Contains("report") Then
            staffRep = staff("report")
        End If

        '向第二维添加记录
        Dim sszl As String = "0110-0100"
        ' Both branches add the row, but only a collection created here is attached to the staff.
        ' A row already under "0110-0100" is replaced.
        If staffRep.Count > 0 Then
            If staffRep.Contains(sszl) Then staffRep.Remove(sszl)
            staffRep.Add(repArr, sszl)
        Else
            staffRep.Add(repArr, sszl)
            staff.Add(staffRep, "report")
        End If
    End Sub

    '综合所有属性覆写toString
    Public Overrides Function toString() As String
        Dim SB As New System.Text.StringBuilder
        ' Every value, the last included, is followed by a tab, so splitting the result on tabs
        ' gives "0110", the 18 fields at positions 1 to 18, and an empty final element.
        SB.Append("0110" & vbTab)
        SB.Append(_XM & vbTab)
        SB.Append(_ZJLX & vbTab)
        SB.Append(_ZJHM & vbTab)
        SB.Append(_CBF & vbTab)
        SB.Append(_SSYFS & vbTab)
        SB.Append(_DYCBF & vbTab)
        SB.Append(_JBYLJ & vbTab)
        SB.Append(_YLBXJ & vbTab)
        SB.Append(_SYBXJ & vbTab)
        SB.Append(_GSBXJ & vbTab)
        SB.Append(_ZFGJJ & vbTab)
        SB.Append(_GYXJZE & vbTab)
        SB.Append(_KCBZ & vbTab)
        SB.Append(_YNSSDE & vbTab)
        SB.Append(_SL & vbTab)
        SB.Append(_SSKCS & vbTab)
        SB.Append(_YKJSE & vbTab)
        SB.Append(_SJKJSE & vbTab)
        Return SB.ToString
    End Function
    '设置其他类属性为相同值
    Public Sub setAllValue(ByRef param As SalesPackageWageRecord)
        ' Copies fields directly, bypassing the setters, so no validation, reformatting or chkRyHm
        ' message runs; mssre is copied rather than recomputed, and _isDel is not copied.
        _XM = param._XM
        _ZJLX = param._ZJLX
        _ZJHM = param._ZJHM
        _CBF = param._CBF
        _SSYFS = param._SSYFS
        _DYCBF = param._DYCBF
        _JBYLJ = param._JBYLJ
        _YLBXJ = param._YLBXJ
        _SYBXJ = param._SYBXJ
        _GSBXJ = param._GSBXJ
        _ZFGJJ = param._ZFGJJ
        _GYXJZE = param._GYXJZE
        _KCBZ = param._KCBZ
        _YNSSDE = param._YNSSDE
        _SL = param._SL
        _SSKCS = param._SSKCS
        _YKJSE = param._YKJSE
        _SJKJSE = param._SJKJSE
        mssre = param.mssre
    End Sub
End Class
