''' <summary>
''' Holds one row of the template named in tabNm, checks it against the shared per-person collection
''' _staffs, and stores it there in two shapes. A row is filled either from a string array whose
''' indexes 1 to 9 match the tab-separated output of ToString, or through setters that format
''' amounts to two decimals and keep _YKJSE equal to _BFHGYYJSK minus _BFQGYYJSK. checkData runs
''' first, with a pSfzhm collection that the caller shares across rows, and reports problems into
''' CommonData.errMsg and hasErr. saveInfo and saveReportsInfo then attach the row under "0108" and
''' "0108-0100" in the person's existing _staffs entry, which GsfwjInfo.saveInfo creates. Once
''' saveInfo has stored the row, a later checkData call reports the person as a duplicate.
''' </summary>
Public Class GsGzmxFwjBfsr
    Private _XM As String       '姓名
    Private _ZJLX As String     '证件类型
    Private _ZJHM As String     '证件号码
    Private _BFE As String      '补发额
    Private _BFYFS As String    '补发月份数
    Private _BFHGYYJSK As String    '补发合格月月均收入
    Private _BFQGYYJSK As String    '补发缺岗月月均收入
    Private _YKJSE As String    '应扣减金额(元)
    Private _SJKJSE As String   '实际扣减数(元)
    Private _isDel As String = True '是否有效该行记录
    ''' <summary>
    ''' Inserted into every checkData error message so that the message names the template the row
    ''' belongs to.
    ''' </summary>
    Private tabNm As String = "调资补发工资收入"


    Sub New()

    End Sub

    ''' <summary>
    ''' Index 0 is not read, so the array needs at least ten elements or an IndexOutOfRangeException
    ''' is thrown. Splitting ToString's output on vbTab gives such an array, with "0108" at index 0.
    ''' Values are stored as given, without the setters' checks, formatting or recalculation of
    ''' _YKJSE.
    ''' </summary>
    Sub New(ByVal param() As String)
        _XM = param(1)
        _ZJLX = param(2)
        _ZJHM = param(3)
        _BFE = param(4)
        _BFYFS = param(5)
        _BFHGYYJSK = param(6)
        _BFQGYYJSK = param(7)
        _YKJSE = param(8)
        _SJKJSE = param(9)
    End Sub


    Public Property XM() As String
        Get
            Return _XM
        End Get
        Set(ByVal value As String)
            _XM = value
        End Set
    End Property

    Public Property ZJLX() As String
        Get
            Return _ZJLX
        End Get
        Set(ByVal value As String)
            _ZJLX = value
        End Set
    End Property

    Public Property ZJHM() As String
        Get
            Return _ZJHM
        End Get
        Set(ByVal value As String)
            _ZJHM = value
            ' chkRyHm runs after the new number is already stored and only shows message boxes, so
            ' a rejected person keeps the value. Set XM and ZJLX before ZJHM, otherwise it warns
            ' that they are empty.
            chkRyHm()
        End Set
    End Property

    Public Property BFE() As String
        Get
            Return _BFE
        End Get
        Set(ByVal value As String)
            ' An empty string from chkPosNum rejects the input, and Exit Property keeps the old
            ' value without any message. Accepted text is parsed with Val and formatted to two
            ' decimals, so "12.5" is stored as "12.50".
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            _BFE = value
        End Set
    End Property

    Public Property BFYFS() As String
        Get
            Return _BFYFS
        End Get
        Set(ByVal value As String)
            ' Unlike the amount setters, this setter stores an accepted month count exactly as
            ' typed, with no Val parsing or decimal formatting.
            If "".Equals(CommonData.chkPosInteger(value)) Then Exit Property
            _BFYFS = value
        End Set
    End Property

    Public Property BFHGYYJSK() As String
        Get
            Return _BFHGYYJSK
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            _BFHGYYJSK = value
            ' Each change to either monthly average recomputes _YKJSE and overwrites any value set
            ' earlier through YKJSE.
            setYkjse()
        End Set
    End Property

    Public Property BFQGYYJSK() As String
        Get
            Return _BFQGYYJSK
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            _BFQGYYJSK = value
            setYkjse()
        End Set
    End Property

    Public Property YKJSE() As String
        Get
            Return _YKJSE
        End Get
        Set(ByVal value As String)
            ' A value set here lasts only until BFHGYYJSK or BFQGYYJSK is set again, because both
            ' setters call setYkjse.
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            _YKJSE = value
        End Set
    End Property

    Public Property SJKJSE() As String
        Get
            Return _SJKJSE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then Exit Property
            value = Val(value).ToString("0.00")
            _SJKJSE = value
        End Set
    End Property

    Public Function isDel()
        Return _isDel
    End Function

    Private Sub setYkjse()
        ' For example, 3000.00 and 1200.50 give "1799.50". The difference is not passed through
        ' chkPosNum, so a larger second average gives negative text such as "-500.00".
        _YKJSE = (Val(_BFHGYYJSK) - Val(_BFQGYYJSK)).ToString("0.00")
    End Sub

    Private Sub chkRyHm()
        ' String.Equals returns False for Nothing, so only an empty string skips the checks. A
        ' Nothing number goes on to the name and type checks.
        If "".Equals(_ZJHM) Then Exit Sub

        If "".Equals(_XM) Or _XM Is Nothing Then
            MsgBox("姓名不可以为空!")
            Exit Sub
        End If

        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            MsgBox("身份证类型不可以为空!")
            Exit Sub
        End If


        Dim xmLst As String
        ' The _staffs key is the plain concatenation of the three fields. GsfwjInfo.saveInfo uses
        ' the same key when it creates the person's entry.
        xmLst = _XM + _ZJLX + _ZJHM
        If Not _staffs.Contains(xmLst) Then
            MsgBox("人员在员工基础信息表中不存在,请确认!")
            Exit Sub
        End If

    End Sub


    Public Function checkData(ByVal pId As String, ByRef pSfzhm As Collection)
        Dim fwjSt As Microsoft.VisualBasic.Collection
        Dim b As Boolean = True

        ' And binds tighter than Or, so the row counts as blank only when name and number are both
        ' empty strings or both Nothing. A mix of the two is validated.
        If "".Equals(_XM) And "".Equals(_ZJHM) Or (_XM Is Nothing And _ZJHM Is Nothing) Then
            Return True
        End If

        ' Each of the three required-field checks adds its own message and keeps going, so one row
        ' can report several errors before b is returned.
        If "".Equals(_XM) Or _XM Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的姓名不可以为空】")
            hasErr = True
            b = False
        End If

        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的身份证类型不可以为空】")
            hasErr = True
            b = False
        End If

        If "".Equals(_ZJHM) Or _ZJHM Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的身份证件号码不可以为空】")
            hasErr = True
            b = False
        End If

        Dim zjhm As String
        zjhm = _ZJLX + _ZJHM

        ' The first row with a given type+number key registers a collection that holds the number
        ' under "zjhm". Any later row with the same key is flagged as a duplicate.
        If pSfzhm.Contains(zjhm) Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行证照号码存在重复】")
            hasErr = True
            b = False
        Else
            Dim tmp As New Microsoft.VisualBasic.Collection
            tmp.Add(_ZJHM, "zjhm")
            pSfzhm.Add(tmp, zjhm)
        End If


        ' srMxLst holds each type+number key once across calls, so srZjlen grows by one per
        ' distinct key, even when the row has other errors.
        If Not srMxLst.Contains(zjhm) Then
            srMxLst.Add(zjhm, zjhm)
            srZjlen += 1
        End If

        Dim xmLst As String
        xmLst = _XM + _ZJLX + _ZJHM
        ' A key missing from _staffs ends validation here with False. _statffWs decides which of
        ' the two messages is added, and the income check below is skipped.
        If Not _staffs.Contains(xmLst) Then
            If _statffWs.Contains(xmLst) Then
                CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，只能填写非外籍人员相关信息】")
                hasErr = True
                Return False
            Else
                CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" & _XM & "的人员在员工信息表中不存在】")
                hasErr = True
                b = False
                Return b
            End If
        End If
        Dim tmp1 As Object
        tmp1 = _staffs(xmLst)
        If Not tmp1.Contains("income") Then Return b
        fwjSt = tmp1("income")
        ' saveInfo stores this row type under "0108", so a second row for the same person, or a
        ' check run after saving, is reported as a duplicate.
        If fwjSt.Contains("0108") Then
            CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" & _XM & "的人员存在重复!")
            hasErr = True
            b = False
        End If
        Return b
    End Function

    Public Sub saveInfo()
        Dim tmp As New Microsoft.VisualBasic.Collection
        tmp.Add(_XM)
        tmp.Add(_ZJLX)
        tmp.Add(_ZJHM)
        tmp.Add(_BFE)
        tmp.Add(_BFYFS)
        tmp.Add(_BFHGYYJSK)
        tmp.Add(_BFQGYYJSK)
        tmp.Add(_YKJSE)
        tmp.Add(_SJKJSE)
        ' Microsoft.VisualBasic.Collection indexes from 1, so tmp(4) is _BFE, tmp(8) is _YKJSE and
        ' tmp(9) is _SJKJSE. Each is parsed again with Val and formatted under its key, so "12.5"
        ' becomes "12.50".
        tmp.Add(Format(Val(tmp(4)), "0.00"), "SRE")
        tmp.Add("0.00", "MSSRE")
        tmp.Add("0.00", "YXKCSF")
        tmp.Add("0.00", "FYKCBZ")
        tmp.Add("0.00", "ZYKCJZE")
        tmp.Add("0.00", "YNSSDE")
        tmp.Add("0.00", "SL")
        tmp.Add("0.00", "SSKCS")
        tmp.Add(Format(Val(tmp(8)), "0.00"), "YKJSE")
        tmp.Add("0.00", "PZJMSE")
        tmp.Add(Format(Val(tmp(9)), "0.00"), "SJKJSE")
        tmp.Add("03", "bbz")

        Dim staffinfo As New Microsoft.VisualBasic.Collection
        Dim xmLst As String
        xmLst = _XM + _ZJLX + _ZJHM
        ' staffinfo and staffInfo are the same variable, since VB names ignore case. When the
        ' person has no _staffs entry, it stays a new local collection, so the income record is
        ' built but cannot be reached from _staffs.
        If _staffs.Contains(xmLst) Then
            staffInfo = _staffs(xmLst)
        End If


        Dim incomeInfo As New Microsoft.VisualBasic.Collection
        If staffInfo.Contains("income") Then
            incomeInfo = staffInfo("income")
        Else
            staffInfo.Add(incomeInfo, "income")
        End If

        ' Only one "0108" income record is kept per person: any previous one is removed before the
        ' new one is added under the same key.
        If incomeInfo.Contains("0108") Then incomeInfo.Remove("0108")
        incomeInfo.Add(tmp, "0108")
    End Sub

    Public Sub saveReportsInfo(ByVal pSssqq As String, ByVal pSssqz As String)
        ' The list is positional, with 20 items. The fixed codes "156", "0100" and "0108" sit at
        ' indexes 3 to 5, the period bounds at 6 and 7, _BFE at 8, _YKJSE at 16, _SJKJSE at 18 and
        ' an empty string last.
        Dim tmp2 As New ArrayList
        tmp2.Add(_XM)
        tmp2.Add(_ZJLX)
        tmp2.Add(_ZJHM)
        tmp2.Add("156")
        tmp2.Add("0100")
        tmp2.Add("0108")
        tmp2.Add(pSssqq)
        tmp2.Add(pSssqz)
        tmp2.Add(_BFE)
        tmp2.Add("0.00")
        tmp2.Add("0.00")
        tmp2.Add("0.00")
        tmp2.Add("0.00")
        tmp2.Add("0.00")
        tmp2.Add("0.00")
        tmp2.Add("0.00")
        tmp2.Add(_YKJSE)
        tmp2.Add("0.00")
        tmp2.Add(_SJKJSE)
        tmp2.Add("")

        Dim staffinfo As New Microsoft.VisualBasic.Collection
        Dim xmLst As String
        xmLst = _XM + _ZJLX + _ZJHM
        If _staffs.Contains(xmLst) Then
            staffInfo = _staffs(xmLst)
        End If

        Dim incomeInfo2 As New Microsoft.VisualBasic.Collection
        If staffInfo.Contains("report") Then
            incomeInfo2 = staffInfo("report")
        End If

        Dim key As String
        key = "0108-0100"
        ' Both branches add under the same key; a second call for the same person replaces the line.
        If incomeInfo2.Count > 0 Then
            If incomeInfo2.Contains(key) Then incomeInfo2.Remove(key)
            incomeInfo2.Add(tmp2, key)
        Else
            incomeInfo2.Add(tmp2, key)
            staffInfo.Add(incomeInfo2, "report")
        End If

    End Sub


    Public Overrides Function ToString() As String
        Dim str As New Text.StringBuilder

        ' The leading "0108" takes index 0, so splitting the result on vbTab lines the fields up
        ' with the constructor's indexes 1 to 9. The trailing tab adds one empty element.
        str.Append("0108" & vbTab)
        str.Append(_XM & vbTab)
        str.Append(_ZJLX & vbTab)
        str.Append(_ZJHM & vbTab)
        str.Append(_BFE & vbTab)
        str.Append(_BFYFS & vbTab)
        str.Append(_BFHGYYJSK & vbTab)
        str.Append(_BFQGYYJSK & vbTab)
        str.Append(_YKJSE & vbTab)
        str.Append(_SJKJSE & vbTab)

        Return str.ToString
    End Function

    ''' <summary>
    ''' Copies the private fields directly, so none of the setters' checks, formatting, message
    ''' boxes or _YKJSE recalculation run. tabNm and _isDel are not copied.
    ''' </summary>
    Public Overloads Sub setAllValue(ByRef param As GsGzmxFwjBfsr)
        Me._XM = param._XM
        Me._ZJLX = param._ZJLX
        Me._ZJHM = param._ZJHM
        Me._BFE = param._BFE
        Me._BFYFS = param._BFYFS
        Me._BFHGYYJSK = param._BFHGYYJSK
        Me._BFQGYYJSK = param._BFQGYYJSK
        Me._YKJSE = param._YKJSE
        Me._SJKJSE = param._SJKJSE
    End Sub

End Class
