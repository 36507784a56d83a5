''' <summary>
''' Holds one person row of the template named in its error messages. The row is filled either by
''' splitting a tab-separated line into 19 fields or through setters, some of which show message
''' boxes for a bad name or ID number. checkData validates the row, reports problems into
''' CommonData.errMsg and hasErr, and registers type+number keys in a pSfzhm collection that the
''' caller shares across rows. saveInfo then replaces the person's _staffs entry, keyed by
''' name+type+number, with a fresh collection that holds only "basicInfo". That replacement drops
''' any income or report data, so it must run before GsGzmxFwjBfsr attaches rows to the entry.
''' checkData must come before saveInfo, because it reports an existing entry as a duplicate.
''' </summary>
Public Class GsfwjInfo
    Private _XH As String '序号
    Private _XM As String '姓名
    Private _SFZLX As String '身份证类型
    Private _SFZHM As String '身份证号码
    Private _ZY As String '专业
    Private _ZW As String '职务
    Private _NDWSZSDFS As String '年度完税证明单方式
    Private _WSZMYJDZ As String '完税证明邮寄地址
    Private _YZBM As String '邮政编码
    Private _HJSZDDZ As String '户籍所在地址
    Private _XL As String '学历
    Private _DBGJTSHY As String '单壁国家或地区税号
    Private _LXDH As String '联系电话
    Private _YLBXJ As String '养老保险金
    Private _YLBX As String '医疗保险金
    Private _ZFGJJ As String '住房公积金
    Private _SYBXJ As String '失业保险金
    Private _SFGY As String '是否雇员
    Private _GZDW As String '工作单位
    Private _isDel As String = True


    Sub New()

    End Sub


    ''' <summary>
    ''' A blank or Nothing line leaves every field Nothing. Otherwise indexes 0 to 18 are read, so
    ''' fewer than 19 tab-separated parts throw IndexOutOfRangeException. ToString writes the same
    ''' fields in the same order, and its output splits into 20 parts, the last one empty. Values
    ''' are stored without the setters' checks.
    ''' </summary>
    Sub New(ByVal pFwjry As String)
        If "".Equals(pFwjry) Or pFwjry Is Nothing Then
            Exit Sub
        End If

        Dim str() As String = pFwjry.Split(vbTab)
        _XH = str(0)
        _XM = str(1)
        _SFZLX = str(2)
        _SFZHM = str(3)
        _ZY = str(4)
        _ZW = str(5)
        _NDWSZSDFS = str(6)
        _WSZMYJDZ = str(7)
        _YZBM = str(8)
        _HJSZDDZ = str(9)
        _XL = str(10)
        _DBGJTSHY = str(11)
        _LXDH = str(12)
        _YLBXJ = str(13)
        _YLBX = str(14)
        _ZFGJJ = str(15)
        _SYBXJ = str(16)
        _SFGY = str(17)
        _GZDW = str(18)
    End Sub


    Public Property XH() As String
        Get
            Return _XH
        End Get
        Set(ByVal value As String)
            _XH = value
        End Set
    End Property


    Public Property XM() As String
        Get
            Return _XM
        End Get
        Set(ByVal value As String)
            ' A name rejected by checkXm is dropped after its message box, and the previous value
            ' is kept.
            If Not checkXm(value) Then Exit Property
            _XM = value
        End Set
    End Property

    Public Property SFZLX() As String
        Get
            Return _SFZLX
        End Get
        Set(ByVal value As String)
            _SFZLX = value
        End Set
    End Property

    Public Property SFZHM() As String
        Get
            Return _SFZHM
        End Get
        Set(ByVal value As String)
            ' The number is stored before checkZjhm runs, and that check only warns, so an invalid
            ' number stays. The check reads _SFZLX, so the type must be set first for the "10"
            ' rule to apply.
            _SFZHM = value
            checkZjhm()
        End Set
    End Property


    Public Property ZY() As String
        Get
            Return _ZY
        End Get
        Set(ByVal value As String)
            _ZY = value
        End Set
    End Property

    Public Property ZW() As String
        Get
            Return _ZW
        End Get
        Set(ByVal value As String)
            _ZW = value
        End Set
    End Property

    Public Property NDWSZSDFS() As String
        Get
            Return _NDWSZSDFS
        End Get
        Set(ByVal value As String)
            _NDWSZSDFS = value
        End Set
    End Property

    Public Property WSZMYJDZ() As String
        Get
            Return _WSZMYJDZ
        End Get
        Set(ByVal value As String)
            _WSZMYJDZ = value
        End Set
    End Property

    Public Property YZBM() As String
        Get
            Return _YZBM
        End Get
        Set(ByVal value As String)
            ' A postcode that fails CommonData.chkYb is dropped silently, with no message, and the
            ' previous value is kept.
            If Not CommonData.chkYb(value) Then Exit Property
            _YZBM = value
        End Set
    End Property


    Public Property HJSZDDZ() As String
        Get
            Return _HJSZDDZ
        End Get
        Set(ByVal value As String)
            _HJSZDDZ = value
        End Set
    End Property

    Public Property XL() As String
        Get
            Return _XL
        End Get
        Set(ByVal value As String)
            _XL = value
        End Set
    End Property

    Public Property DBGJTSHY() As String
        Get
            Return _DBGJTSHY
        End Get
        Set(ByVal value As String)
            _DBGJTSHY = value
        End Set
    End Property

    Public Property LXDH() As String
        Get
            Return _LXDH
        End Get
        Set(ByVal value As String)
            _LXDH = value
        End Set
    End Property

    Public Property YLBXJ() As String
        Get
            Return _YLBXJ
        End Get
        Set(ByVal value As String)
            _YLBXJ = value
        End Set
    End Property

    Public Property YLBX() As String
        Get
            Return _YLBX
        End Get
        Set(ByVal value As String)
            _YLBX = value
        End Set
    End Property

    Public Property ZFGJJ() As String
        Get
            Return _ZFGJJ
        End Get
        Set(ByVal value As String)
            _ZFGJJ = value
        End Set
    End Property

    Public Property SYBXJ() As String
        Get
            Return _SYBXJ
        End Get
        Set(ByVal value As String)
            _SYBXJ = value
        End Set
    End Property

    Public Property SFGY() As String
        Get
            Return _SFGY
        End Get
        Set(ByVal value As String)
            _SFGY = value
        End Set
    End Property


    Public Property GZDW() As String
        Get
            Return _GZDW
        End Get
        Set(ByVal value As String)
            _GZDW = value
        End Set
    End Property


    Public Function isDel()
        Return _isDel
    End Function

    Private Function checkXm(ByVal value As String)
        If Not CommonData.isChCharecter(value) Then
            MsgBox("姓名必须是汉字!")
            Return False
        End If
        Return True
    End Function

    Private Sub checkZjhm()
        If "10".Equals(_SFZLX) And Not CommonData.isID(_SFZHM) Then
            MsgBox("身份证号输入不正确!")
            Exit Sub
        End If
    End Sub

    Public Function checkData(ByVal pId As String, ByRef pSfzhm As Collection)
        ' A row whose name and number are both empty, or both Nothing, returns True without
        ' touching pSfzhm or the counters.
        If ("".Equals(_XM) And "".Equals(_SFZHM)) Or (_XM Is Nothing And _SFZHM Is Nothing) Then
            Return True
        End If


        ' A missing type is reported here and again by the required-field check below, so such a
        ' row gets two messages.
        If "".Equals(_SFZLX) Or _SFZLX Is Nothing Then
            CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & pId & "]行人的身份证类型不可以为空】")
            hasErr = True
        End If

        Dim zjhm As String
        Dim isNull As Boolean = False

        ' isNull covers every field except _XH and _WSZMYJDZ. Any empty field produces a single
        ' message and an early False, so none of the checks below run for that row.
        If "".Equals(_XM) Or _XM Is Nothing Then isNull = True
        If "".Equals(_SFZLX) Or _SFZLX Is Nothing Then isNull = True
        If "".Equals(_SFZHM) Or _SFZHM Is Nothing Then isNull = True
        If "".Equals(_ZY) Or _ZY Is Nothing Then isNull = True
        If "".Equals(_ZW) Or _ZW Is Nothing Then isNull = True
        If "".Equals(_NDWSZSDFS) Or _NDWSZSDFS Is Nothing Then isNull = True
        If "".Equals(_YZBM) Or _YZBM Is Nothing Then isNull = True
        If "".Equals(_HJSZDDZ) Or _HJSZDDZ Is Nothing Then isNull = True
        If "".Equals(_XL) Or _XL Is Nothing Then isNull = True
        If "".Equals(_DBGJTSHY) Or _DBGJTSHY Is Nothing Then isNull = True
        If "".Equals(_LXDH) Or _LXDH Is Nothing Then isNull = True
        If "".Equals(_YLBXJ) Or _YLBXJ Is Nothing Then isNull = True
        If "".Equals(_YLBX) Or _YLBX Is Nothing Then isNull = True
        If "".Equals(_ZFGJJ) Or _ZFGJJ Is Nothing Then isNull = True
        If "".Equals(_SYBXJ) Or _SYBXJ Is Nothing Then isNull = True
        If "".Equals(_SFGY) Or _SFGY Is Nothing Then isNull = True
        If "".Equals(_GZDW) Or _GZDW Is Nothing Then isNull = True

        If isNull Then
            CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & pId & "]行土黄色列不能为空】")
            hasErr = True
            Return False
        End If


        ' Only type "10" numbers go through CommonData.isID; other types accept any non-empty
        ' number.
        If "10".Equals(_SFZLX) And Not CommonData.isID(_SFZHM) Then
            CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & pId & "]行人的身份证号不正确】")
            hasErr = True
        End If

        zjhm = SFZLX + SFZHM

        ' The first row with a type+number key registers it and increments zgZjlen, and later rows
        ' with that key are reported. zgZjlen therefore counts distinct keys.
        If pSfzhm.Contains(zjhm) Then
            CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & pId & "]行证照号码存在重复】")
            hasErr = True
        Else
            Dim tmp As New Microsoft.VisualBasic.Collection
            tmp.Add(SFZHM, "zjhm")
            pSfzhm.Add(tmp, zjhm)
            zgZjlen += 1
        End If

        Dim xmLst As String
        xmLst = _XM + _SFZLX + _SFZHM
        ' An existing _staffs entry with the same name, type and number counts as a duplicate.
        ' saveInfo creates that entry, so this check must run before the row is saved.
        If _staffs.Contains(xmLst) Then
            CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & pId & "]行姓名为" & _XM & "的人员存在重复】")
            hasErr = True
        End If

        If Not isChCharecter(_XM) Then
            CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & pId & "]行人的姓名必须是汉字】")
            hasErr = True
        End If


        ' _WSZMYJDZ may be empty only when _NDWSZSDFS is something other than "邮寄". For example, a
        ' "邮寄" row with an empty address is reported.
        If "".Equals(_WSZMYJDZ) And "邮寄".Equals(_NDWSZSDFS) Then
            CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & pId & "]行年度完税证明送达方式为邮寄时，完税证明邮寄地址列不能为空】")
            hasErr = True
        End If

        ' AndAlso skips the comparison for rows that are not "Y". For "Y" rows, GZDW must equal
        ' CommonData.nsrmc exactly.
        If "Y".Equals(_SFGY) AndAlso Not CommonData.nsrmc.Equals(GZDW) Then
            CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & pId & "]行人是雇员但工作单位与输入的不一致】")
            hasErr = True
        End If

        ' This line is reached whenever the required fields are present, so errors found after the
        ' isNull check show up only in errMsg and hasErr, not in the return value.
        Return True
    End Function


    Public Sub saveInfo()
        '空行跳过，同 checkData
        If ("".Equals(_XM) And "".Equals(_SFZHM)) Or (_XM Is Nothing And _SFZHM Is Nothing) Then Exit Sub
        ' Uses the same 19 fields in the same order as ToString and the tab-separated constructor.
        Dim basicInfo As New ArrayList
        basicInfo.Add(_XH)
        basicInfo.Add(_XM)
        basicInfo.Add(_SFZLX)
        basicInfo.Add(_SFZHM)
        basicInfo.Add(_ZY)
        basicInfo.Add(_ZW)
        basicInfo.Add(_NDWSZSDFS)
        basicInfo.Add(_WSZMYJDZ)
        basicInfo.Add(_YZBM)
        basicInfo.Add(_HJSZDDZ)
        basicInfo.Add(_XL)
        basicInfo.Add(_DBGJTSHY)
        basicInfo.Add(_LXDH)
        basicInfo.Add(_YLBXJ)
        basicInfo.Add(_YLBX)
        basicInfo.Add(_ZFGJJ)
        basicInfo.Add(_SYBXJ)
        basicInfo.Add(_SFGY)
        basicInfo.Add(_GZDW)

        Dim xmLst As String
        xmLst = _XM + _SFZLX + _SFZHM
        ' Removing and re-adding replaces the whole entry, so any "income" or "report" collection
        ' that GsGzmxFwjBfsr stored under this key is discarded.
        If _staffs.Contains(xmLst) Then _staffs.Remove(xmLst)

        Dim tmp As New Microsoft.VisualBasic.Collection
        tmp.Add(basicInfo, "basicInfo")
        _staffs.Add(tmp, xmLst)
    End Sub

    Public Overrides Function ToString() As String
        Dim str As New Text.StringBuilder

        str.Append(_XH & vbTab)
        str.Append(_XM & vbTab)
        str.Append(_SFZLX & vbTab)
        str.Append(_SFZHM & vbTab)
        str.Append(_ZY & vbTab)
        str.Append(_ZW & vbTab)
        str.Append(_NDWSZSDFS & vbTab)
        str.Append(_WSZMYJDZ & vbTab)
        str.Append(_YZBM & vbTab)
        str.Append(_HJSZDDZ & vbTab)
        str.Append(_XL & vbTab)
        str.Append(_DBGJTSHY & vbTab)
        str.Append(_LXDH & vbTab)
        str.Append(_YLBXJ & vbTab)
        str.Append(_YLBX & vbTab)
        str.Append(_ZFGJJ & vbTab)
        str.Append(_SYBXJ & vbTab)
        str.Append(_SFGY & vbTab)
        str.Append(_GZDW & vbTab)

        Return str.ToString
    End Function

    ''' <summary>
    ''' Copies the fields directly, bypassing the name, postcode and ID checks that the setters run.
    ''' _isDel is not copied.
    ''' </summary>
    Public Overloads Sub setAllValue(ByRef param As GsfwjInfo)
        Me._XH = param._XH
        Me._XM = param._XM
        Me._SFZLX = param._SFZLX
        Me._SFZHM = param._SFZHM
        Me._ZY = param._ZY
        Me._ZW = param._ZW
        Me._NDWSZSDFS = param._NDWSZSDFS
        Me._WSZMYJDZ = param._WSZMYJDZ
        Me._YZBM = param._YZBM
        Me._HJSZDDZ = param._HJSZDDZ
        Me._XL = param._XL
        Me._DBGJTSHY = param._DBGJTSHY
        Me._LXDH = param._LXDH
        Me._YLBXJ = param._YLBXJ
        Me._YLBX = param._YLBX
        Me._ZFGJJ = param._ZFGJJ
        Me._SYBXJ = param._SYBXJ
        Me._SFGY = param._SFGY
        Me._GZDW = param._GZDW
    End Sub

End Class
