''' <summary>
''' Holds one line of a tax declaration as strings and keeps the dependent amounts in step. Setting
''' income or the allowed deduction recomputes the tax base, which recomputes declared tax, which in
''' turn recomputes the actual declared tax. A row is built either from a tab-separated record in
''' the layout that allToString writes, or from a code array; in the second case the period is
''' defaulted from the period code and today's date. Setters check input through chkNum, chkDate and
''' chkJmyy, which show a message box and blank the field on bad input. The start date, end date and
''' rate are copied at construction so that clear can return to them.
''' </summary>
Public Class TaxDeclarationRow
    Private _XH As String   '序号
    Private _ZSXM As String '征收项目
    Private _ZSPM As String '征收品目
    Private _SSSQ_Q As String   '所属时期起
    Private _SSSQ_Z As String   '所属时期止
    Private _SRZE As String '收入总额
    Private _YXKC As String '允许扣除项目金额或者允许抵免的投资额
    Private _JSJE As String '减税基数
    Private _SL As String   '税率
    Private _SSKC As String '速算扣除数
    Private _SBYNSE As String   '申报应纳税额
    Private _JMSE As String '减免税额
    Private _JMXZ As String   '减免性质代码
    Private _PZYQJN As String '批准延期缴纳
    Private _YNSE As String '已纳税额
    Private _SJSBSE As String    '实际申报税额

    Private _ZSXM_DM As String
    Private _ZSPM_DM As String


    Private _SL_BAK As String
    Private _SQ_Q_BAK As String
    Private _SQ_Z_BAK As String
    Dim _isDel As Boolean = False
    Dim _NSQX_DM As String
    ''' <summary>
    ''' Each element is indexed as an array (0 start, 1 end, 4 code) by chkJmyy. With the string
    ''' constructor this list stays empty, so every reduction code is rejected.
    ''' </summary>
    Private _JMYY As New ArrayList()
    Public Sub New(ByRef str As String)
        Dim strArr() As String
        ' The fields must be in the order that allToString writes: the 16 ToString fields, then
        ' item name, sub-item name and serial number at 16 to 18. A record with fewer than 19
        ' tab-separated parts throws here.
        strArr = str.Split(New Char() {vbTab})
        _ZSXM_DM = strArr(0)
        _ZSPM_DM = strArr(1)
        _SSSQ_Q = strArr(2)
        _SSSQ_Z = strArr(3)
        _SRZE = strArr(4)
        _YXKC = strArr(5)
        _JSJE = strArr(6)
        _SL = strArr(7)
        _SSKC = strArr(8)
        _SBYNSE = strArr(9)
        _JMSE = strArr(10)
        _JMXZ = strArr(11)
        _PZYQJN = strArr(12)
        _YNSE = strArr(13)
        _SJSBSE = strArr(14)
        _NSQX_DM = strArr(15)
        _ZSXM = strArr(16)
        _ZSPM = strArr(17)
        _XH = strArr(18)

        ' The values read from the record become the targets that clear restores.
        _SQ_Q_BAK = _SSSQ_Q
        _SQ_Z_BAK = _SSSQ_Z
        _SL_BAK = _SL
    End Sub
    Public Sub New(ByVal xh As String, ByVal para() As String, ByVal jmyy As ArrayList)
        Me.New(xh, para)
        _JMYY = jmyy
    End Sub
    Public Sub New(ByVal xh As String, ByVal para() As String)
        _XH = xh
        _ZSXM_DM = para(0)
        _ZSXM = para(1)
        _ZSPM_DM = para(2)
        _ZSPM = para(3)
        ' InStr returns a position, so the test holds when the item code is "06" and the sub-item
        ' code contains "01" anywhere. Such rows get no default rate, and the recalculation
        ' methods skip them.
        If "06".Equals(_ZSXM_DM) And InStr(_ZSPM_DM, "01") Then
            _SL = ""
        Else
            _SL = para(4) '预设税率
        End If
        _NSQX_DM = para(5)

        ' 所属时期起止默认值
        Dim s As String = ""
        If CommonData.cons._WfbsbQZqx.Contains(_ZSXM_DM) Then
            s = CommonData.cons._WfbsbQZqx(_ZSXM_DM)
        End If

        Dim month As Integer = Now.Month()

        If "20".Equals(_NSQX_DM) Then
            '月
            If Val(_ZSXM_DM) > 80 Then
                Dim d1 As Date = DateSerial(Now.Year, Now.Month, 1)
                _SSSQ_Q = d1.ToString("yyyy-MM-dd")
                ' Day 0 of the next month is the last day of this month; for example, in March
                ' this gives March 31.
                Dim d2 As Date = DateSerial(Now.Year, Now.Month + 1, 0)
                _SSSQ_Z = d2.ToString("yyyy-MM-dd")
            Else
                ' DateSerial rolls month 0 back to December of the previous year, so in January
                ' this covers last December.
                Dim d1 As Date = DateSerial(Now.Year, Now.Month - 1, 1)
                _SSSQ_Q = d1.ToString("yyyy-MM-dd")
                Dim d2 As Date = DateSerial(Now.Year, Now.Month, 0)
                _SSSQ_Z = d2.ToString("yyyy-MM-dd")
            End If
        ElseIf "30".Equals(_NSQX_DM) Then
            '季
            If 1 = month Then
                Dim d1 As Date = DateSerial(Now.Year - 1, 10, 1)
                _SSSQ_Q = d1.ToString("yyyy-MM-dd")
                Dim d2 As Date = DateSerial(Now.Year - 1, 12, 31)
                _SSSQ_Z = d2.ToString("yyyy-MM-dd")
            ElseIf 4 = month Then
                Dim d1 As Date = DateSerial(Now.Year, 1, 1)
                _SSSQ_Q = d1.ToString("yyyy-MM-dd")
                Dim d2 As Date = DateSerial(Now.Year, 3, 31)
                _SSSQ_Z = d2.ToString("yyyy-MM-dd")
            ElseIf 7 = month Then
                Dim d1 As Date = DateSerial(Now.Year, 4, 1)
                _SSSQ_Q = d1.ToString("yyyy-MM-dd")
                Dim d2 As Date = DateSerial(Now.Year, 6, 30)
                _SSSQ_Z = d2.ToString("yyyy-MM-dd")
            ElseIf 10 = month Then
                Dim d1 As Date = DateSerial(Now.Year, 7, 1)
                _SSSQ_Q = d1.ToString("yyyy-MM-dd")
                Dim d2 As Date = DateSerial(Now.Year, 9, 30)
                _SSSQ_Z = d2.ToString("yyyy-MM-dd")
            End If
        ElseIf "40".Equals(_NSQX_DM) Then
            '年
            _SSSQ_Q = Now.Year & "-01-01"
            _SSSQ_Z = Now.Year & "-12-31"
            ' Year rows and "50" rows are the only ones flagged, and isDel reports the flag.
            _isDel = True
        ElseIf "41".Equals(_NSQX_DM) Then
            '半年
            If 1 = month Then
                Dim d1 As Date = DateSerial(Now.Year - 1, 7, 1)
                _SSSQ_Q = d1.ToString("yyyy-MM-dd")
                Dim d2 As Date = DateSerial(Now.Year - 1, 12, 31)
                _SSSQ_Z = d2.ToString("yyyy-MM-dd")
            Else
                _SSSQ_Q = Now.Year & "-01-01"
                _SSSQ_Z = Now.Year & "-06-30"
            End If
        ElseIf "50".Equals(_NSQX_DM) Then
            ' Code "50" uses today as both the start and the end.
            _SSSQ_Q = Now.ToString("yyyy-MM-dd")
            _SSSQ_Z = Now.ToString("yyyy-MM-dd")
            _isDel = True
        End If
        _SQ_Q_BAK = _SSSQ_Q
        _SQ_Z_BAK = _SSSQ_Z
        _SL_BAK = _SL
    End Sub
    '序号
    Public Property SerialNumber() As String
        Get
            Return _XH
        End Get
        Set(ByVal value As String)
            _XH = value
        End Set
    End Property
    '征收项目
    Public Property TaxItemName() As String
        Get
            Return _ZSXM
        End Get
        Set(ByVal value As String)
            _ZSXM = value
        End Set
    End Property
    '征收品目
    Public Property TaxSubItemName() As String
        Get
            Return _ZSPM
        End Get
        Set(ByVal value As String)
            _ZSPM = value
        End Set
    End Property
    '所属时期起
    Public Property PeriodStart() As String
        Get
            Return _SSSQ_Q
        End Get
        Set(ByVal value As String)
            ' chkDate turns any parsable date into yyyy-MM-dd and turns a blank or unparsable
            ' value into "". Changing the period does not recheck an already accepted reduction
            ' code.
            _SSSQ_Q = Me.chkDate(value)
        End Set
    End Property
    '所属时期止
    Public Property PeriodEnd() As String
        Get
            Return _SSSQ_Z
        End Get
        Set(ByVal value As String)
            _SSSQ_Z = Me.chkDate(value)
        End Set
    End Property
    '收入总额
    Public Property IncomeAmount() As String
        Get
            ' Val of an empty or non-numeric string is 0, so an unset amount reads as "0.00".
            Return Val(_SRZE).ToString("0.00")
        End Get
        Set(ByVal value As String)
            _SRZE = Me.chkNum(value)
            Me.ChkJSJE()
        End Set
    End Property
    '允许扣除项目金额或者允许抵免的投资额
    Public Property AllowedDeductionRate() As String
        Get
            Return Val(_YXKC).ToString("0.00")
        End Get
        Set(ByVal value As String)
            ' For item "07" with sub-item "0100" this value is a ratio, later used as 1 minus the
            ' ratio. A ratio above 1 leaves the old value untouched, because Exit Property comes
            ' before the assignment.
            If "07".Equals(_ZSXM_DM) And "0100".Equals(_ZSPM_DM) And 1 < Val(value) Then
                MsgBox("允许扣除比例不能大于1")
                Exit Property
            End If
            _YXKC = Me.chkNum(value)
            ChkJSJE()
        End Set
    End Property
    '减税基数
    Public Property TaxableAmount() As String
        Get
            Return Val(_JSJE).ToString("0.00")
        End Get
        Set(ByVal value As String)
            _JSJE = Me.chkNum(value)
            Me.ChkSBYNSE()
        End Set
    End Property
    '税率
    Public Property TaxRate() As String
        Get
            ' Up to seven decimals are kept, so 0.03 reads as "0.03" and an empty rate reads as
            ' "0.0".
            Return Val(_SL).ToString("0.0######")
        End Get
        Set(ByVal value As String)
            _SL = Me.chkNum(value)
            Me.ChkSBYNSE()
        End Set
    End Property
    '速算扣除数
    Public Property QuickDeduction() As String
        Get
            Return Val(_SSKC).ToString("0.00")
        End Get
        Set(ByVal value As String)
            _SSKC = Me.chkNum(value)
            Me.ChkSBYNSE()
        End Set
    End Property
    '申报应纳税额
    Public Property SBYNSE() As String
        Get
            Return Val(_SBYNSE).ToString("0.00")
        End Get
        Set(ByVal value As String)
            _SBYNSE = Me.chkNum(value)
            ' Passing True copies the new declared tax straight into the actual declared tax,
            ' without subtracting reductions or taxes already paid.
            Me.ChkSJSBSE(True)
        End Set
    End Property
    '减免税额
    Public Property JMSE() As String
        Get
            Return Val(_JMSE).ToString("0.00")
        End Get
        Set(ByVal value As String)
            _JMSE = Me.chkNum(value)
            Me.ChkSJSBSE(False)
        End Set
    End Property
    '减免性质代码
    Public Property ReductionType() As String
        Get
            Return _JMXZ
        End Get
        Set(ByVal value As String)
            ' The code is checked against the current period, so the period dates need to be set
            ' before this.
            _JMXZ = Me.chkJmyy(value)
        End Set
    End Property
    '批准延期缴纳
    Public Property PrepaidTax() As String
        Get
            Return Val(_PZYQJN).ToString("0.00")
        End Get
        Set(ByVal value As String)
            _PZYQJN = Me.chkNum(value)
            Me.ChkSJSBSE(False)
        End Set
    End Property
    '已纳税额
    Public Property YNSE() As String
        Get
            Return Val(_YNSE).ToString("0.00")
        End Get
        Set(ByVal value As String)
            _YNSE = Me.chkNum(value)
            Me.ChkSJSBSE(False)
        End Set
    End Property
    '实际申报税额
    Public Property ActualDeclaredTax() As String
        Get
            Return Val(_SJSBSE).ToString("0.00")
        End Get
        Set(ByVal value As String)
            _SJSBSE = Me.chkNum(value)
        End Set
    End Property

    ''' <summary>
    ''' Stays False for rows built from a record string.
    ''' </summary>
    Public Function isDel()
        Return _isDel
    End Function

    ''' <summary>
    ''' The indices match the ToString layout for fields 2 to 14. Codes, names and the period code
    ''' are left alone, and nothing is recomputed.
    ''' </summary>
    Public Sub restoreObject(ByRef info() As String)
        _SSSQ_Q = info(2)
        _SSSQ_Z = info(3)
        _SRZE = info(4)
        _YXKC = info(5)
        _JSJE = info(6)
        _SL = info(7)
        _SSKC = info(8)
        _SBYNSE = info(9)
        _JMSE = info(10)
        _JMXZ = info(11)
        _PZYQJN = info(12)
        _YNSE = info(13)
        _SJSBSE = info(14)
    End Sub


    ''' <summary>
    ''' Each list entry is read as (0) start date, (1) end date, (4) code. A code is valid only if
    ''' an entry's date range covers the whole row period. A bound that is not a date is open; a row
    ''' period end that is not a date is covered by no dated bound. On failure the message is shown
    ''' and the code is cleared.
    ''' </summary>
    Private Function chkJmyy(ByVal str As String)
        ' Every comma-separated code must match some entry, and the first code that matches none
        ' ends the loop with IsOK False.
        Dim arr() As String = str.Split(",")
        Dim IsOK As Boolean = False
        For i As Integer = 0 To arr.Length - 1
            Dim chk As Boolean = False
            For j As Integer = 0 To _JMYY.Count - 1
                If IsDate(_JMYY(j)(0)) Then
                    If Not IsDate(_SSSQ_Q) OrElse CDate(_SSSQ_Q) < CDate(_JMYY(j)(0)) Then
                        Continue For
                    End If
                End If
                If IsDate(_JMYY(j)(1)) Then
                    If Not IsDate(_SSSQ_Z) OrElse CDate(_SSSQ_Z) > CDate(_JMYY(j)(1)) Then
                        Continue For
                    End If
                End If
                ' The match is an exact string comparison with element 4 of an entry whose dates
                ' cover the period.
                If _JMYY(j)(4).Equals(arr(i)) Then
                    chk = True
                    Exit For
                End If
            Next
            IsOK = chk
            If Not chk Then Exit For
        Next
        If Not IsOK Then
            MsgBox("请输入正确的减免性质代码！")
            str = ""
        End If
        Return str
    End Function
    ''' <summary>
    ''' Nothing or an empty string returns "" with no message. A non-numeric value shows a message
    ''' and also returns "", which clears the field.
    ''' </summary>
    Private Function chkNum(ByVal str)
        Dim backStr As String = ""
        If Nothing = str Or "".Equals(str) Then
            Return backStr
        End If
        If Not IsNumeric(str) Then
            MsgBox("该值必须是数字！")
        Else
            backStr = str
        End If
        Return backStr
    End Function

    Private Function chkDate(ByVal para As String)
        If Nothing = para Or "".Equals(para) Then
            MsgBox("所属时期起止不可以为空")
            Return ""
        End If
        If IsDate(para) Then
            Return (CDate(para)).ToString("yyyy-MM-dd")
        Else
            MsgBox("该值必须按""2012-01-01""格式输入")
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Checks run in order (empty start, empty end, unparsable start, unparsable end, start after
    ''' end), and only the first failure is reported. The result is a Boolean returned as Object.
    ''' </summary>
    Public Overloads Function checkData()
        If "".Equals(_SSSQ_Q) Then
            MsgBox(_ZSXM & "所属时期起不可以为空")
            Return False
        ElseIf "".Equals(_SSSQ_Z) Then
            MsgBox(_ZSXM & "行所属时期止不可以为空")
            Return False
        ElseIf Not IsDate(_SSSQ_Q) Then
            MsgBox(_ZSXM & "行所属时期起必须按""2012-01-01""格式输入")
            Return False
        ElseIf Not IsDate(_SSSQ_Z) Then
            MsgBox(_ZSXM & "行所属时期止必须按""2012-01-01""格式输入")
            Return False
        ElseIf Not "".Equals(_SSSQ_Q) And Not "".Equals(_SSSQ_Z) Then
            If CDate(_SSSQ_Z) < (CDate(_SSSQ_Q)) Then
                MsgBox(_ZSXM & "行所属时期起大于所属时期止")
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Example: for item "07" with sub-item "0100", income 1000 and ratio 0.3 give 1000 × 0.7 =
    ''' 700. For other items, income 1000 and deduction 300 give 1000 − 300 = 700. Rounding is to
    ''' two places, with halves away from zero.
    ''' </summary>
    Private Sub ChkJSJE()
        If "06".Equals(_ZSXM_DM) And InStr(_ZSPM_DM, "01") Then
        Else
            If "07".Equals(_ZSXM_DM) And "0100".Equals(_ZSPM_DM) Then
                _JSJE = Math.Round((Val(_SRZE) * (1 - Val(_YXKC))), 2, MidpointRounding.AwayFromZero)
            Else
                _JSJE = Math.Round((Val(_SRZE) - Val(_YXKC)), 2, MidpointRounding.AwayFromZero)
            End If
            ChkSBYNSE()
        End If
    End Sub

    Private Sub ChkSBYNSE()
        If "06".Equals(_ZSXM_DM) And InStr(_ZSPM_DM, "01") Then
        Else
            ' And binds tighter than Or, so this branch covers either "07" with "0100", or any
            ' "14" item. For period codes other than "20" and "30", the previous declared tax is
            ' kept.
            If "07".Equals(_ZSXM_DM) And "0100".Equals(_ZSPM_DM) Or "14".Equals(_ZSXM_DM) Then
                If "20".Equals(_NSQX_DM) Then
                    ' Example: base 700, rate 0.2 and quick deduction 20 give (140 − 20) / 12 =
                    ' 10.00 for a monthly row. The quarterly line divides by 4 instead, giving
                    ' 30.00.
                    _SBYNSE = Math.Round((Val(_JSJE) * Val(_SL) - Val(_SSKC)) / 12, 2, MidpointRounding.AwayFromZero)
                ElseIf "30".Equals(_NSQX_DM) Then
                    _SBYNSE = Math.Round((Val(_JSJE) * Val(_SL) - Val(_SSKC)) / 4, 2, MidpointRounding.AwayFromZero)
                End If
            Else
                _SBYNSE = Math.Round((Val(_JSJE) * Val(_SL)), 2, MidpointRounding.AwayFromZero)
            End If
            ChkSJSBSE(False)
        End If
    End Sub

    ''' <summary>
    ''' The "06"/"01" skip applies only when isCheck is False. A direct declared-tax entry still
    ''' copies through for those rows.
    ''' </summary>
    Private Sub ChkSJSBSE(ByVal isCheck)
        If Not isCheck And "06".Equals(_ZSXM_DM) And InStr(_ZSPM_DM, "01") Then
        Else
            If isCheck Then
                _SJSBSE = _SBYNSE
            Else
                ' Example: declared 140, reduction 10, deferred 0 and already paid 30 give 140 −
                ' 10 − 0 − 30 = 100.00.
                _SJSBSE = Math.Round(Val(_SBYNSE) - Val(_JMSE) - Val(_PZYQJN) - Val(_YNSE), 2, MidpointRounding.AwayFromZero)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Amounts go through Val, so empty amounts are written as "0". The result is tab-separated in
    ''' the order the string constructor reads.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim sf As New System.Text.StringBuilder
        sf.Append(_ZSXM_DM & vbTab)
        sf.Append(_ZSPM_DM & vbTab)
        sf.Append(_SSSQ_Q & vbTab)
        sf.Append(_SSSQ_Z & vbTab)
        sf.Append(Val(_SRZE) & vbTab)
        sf.Append(Val(_YXKC) & vbTab)
        sf.Append(Val(_JSJE) & vbTab)
        sf.Append(Val(_SL).ToString("0.0######") & vbTab)
        sf.Append(Val(_SSKC) & vbTab)
        sf.Append(Val(_SBYNSE) & vbTab)
        sf.Append(Val(_JMSE) & vbTab)
        sf.Append(_JMXZ & vbTab)
        sf.Append(Val(_PZYQJN) & vbTab)
        sf.Append(Val(_YNSE) & vbTab)
        sf.Append(Val(_SJSBSE) & vbTab)
        sf.Append(_NSQX_DM)
        Return sf.ToString
    End Function

    Public Function allToString() As String
        Return ToString() & vbTab & _ZSXM & vbTab & _ZSPM & vbTab & _XH
    End Function

    ''' <summary>
    ''' Dates and rate go back to the values held at construction. All amounts and the reduction
    ''' code are emptied, and codes and names are kept.
    ''' </summary>
    Public Sub clear()
        _SSSQ_Q = _SQ_Q_BAK
        _SSSQ_Z = _SQ_Z_BAK
        _SRZE = ""
        _YXKC = ""
        _JSJE = ""
        _SL = _SL_BAK
        _SSKC = ""
        _SBYNSE = ""
        _JMSE = ""
        _JMXZ = ""
        _PZYQJN = ""
        _YNSE = ""
        _SJSBSE = ""
    End Sub

    Public Function Equal(ByVal zsxm_dm As String, ByVal zspm_dm As String)
        ' Both the item code and the sub-item code must match exactly.
        If _ZSXM_DM.Equals(zsxm_dm) And _ZSPM_DM.Equals(zspm_dm) Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
