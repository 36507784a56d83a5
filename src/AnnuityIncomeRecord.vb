''' <summary>
''' Holds one template row as formatted strings and keeps its derived amounts in step with the
''' inputs. Each input setter checks the value through CommonData.chkPosNum, rounds it and stores
''' it, then calls private recalculation helpers that chain into one another and all end at the
''' excess income. The standard amount feeds the personal share, the contribution ceiling feeds the
''' taxable amount, and the share and taxable amount add up to the excess income. checkData
''' validates the row against CommonData's staff registry and a duplicate set owned by the caller,
''' saveInfo files the row under code 0118 in that person's income collection, and ToString writes
''' the same fields as a tab-separated line; since checkData treats an existing 0118 entry as a
''' duplicate, validation has to run before saving.
''' </summary>
Public Class AnnuityIncomeRecord

    ''' <summary>
    ''' The seventeen backing fields below keep the order in which the constructor reads them,
    ''' saveInfo stores them, ToString writes them and setAllValue copies them, so a new column has
    ''' to be added in all of those places.
    ''' </summary>
    Private _XM As String
    Private _ZJLX As String
    Private _ZJHM As String
    Private _QTZGNJZE As String
    Private _DWJNNJ As String
    Private _GRJFNJ As String
    Private _JFNJHJ As String
    Private _DWSNDGZJS As String
    Private _GDJFBL As String
    Private _ABZJFNJZE As String
    Private _GRNJFTJE As String
    Private _SNDBRGZJS As String
    Private _SNDBDQGZ As String
    Private _GDJFNJBL As String
    Private _GDJFNJBZE As String
    Private _JFNJYNSSDE As String
    Private _CBZNJSR As String
    ''' <summary>
    ''' Initialized by converting True to a String; isDel returns it and no member of this class
    ''' assigns it again.
    ''' </summary>
    Private _isDel As String = True
    ''' <summary>
    ''' Template name used as the prefix of every error message built in checkData.
    ''' </summary>
    Private tabNm As String = "缴费环节年金收入"

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Reads param(1) through param(17), so the array needs at least 18 elements and param(0) is
    ''' ignored; this matches a ToString line split on tabs, whose first column is 0118. Values are
    ''' stored as given, without the chkPosNum check, the formatting or the recalculation that the
    ''' setters do.
    ''' </summary>
    Public Sub New(ByVal param() As String)
        _XM = param(1)
        _ZJLX = param(2)
        _ZJHM = param(3)
        _QTZGNJZE = param(4)
        _DWJNNJ = param(5)
        _GRJFNJ = param(6)
        _JFNJHJ = param(7)
        _DWSNDGZJS = param(8)
        _GDJFBL = param(9)
        _ABZJFNJZE = param(10)
        _GRNJFTJE = param(11)
        _SNDBRGZJS = param(12)
        _SNDBDQGZ = param(13)
        _GDJFNJBL = param(14)
        _GDJFNJBZE = param(15)
        _JFNJYNSSDE = param(16)
        _CBZNJSR = param(17)
    End Sub

    Public Property Name() As String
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
        End Set
    End Property

    Public Property OtherStaffAnnuity() As String
        Get
            Return _QTZGNJZE
        End Get
        Set(ByVal value As String)
            ' When chkPosNum returns an empty string the setter exits, keeping the old value and
            ' skipping every recalculation; the same guard opens every numeric setter below.
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            ' Amounts are stored with two decimals, so "1234.5" is kept as "1234.50".
            value = Format(Val(value), "0.00")
            _QTZGNJZE = value
            ' The all-staff total is both the divisor and the threshold in the share formula, so
            ' the share and then the excess income are redone.
            setGryjnGrsdsNjfte()
        End Set
    End Property

    Public Property EmployerAnnuity() As String
        Get
            Return _DWJNNJ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _DWJNNJ = value
            ' The employer part changes both the payment total and this person's share; the total
            ' is set first, though the share does not read it.
            setSrhj()
            setGryjnGrsdsNjfte()
        End Set
    End Property

    Public Property EmployeePaidAnnuity() As String
        Get
            Return _GRJFNJ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _GRJFNJ = value
            ' The employee part feeds the payment total and the taxable amount, which in turn
            ' refreshes the excess income.
            setSrhj()
            setGrjfnjsde()
        End Set
    End Property

    Public Property AnnuityPaymentTotal() As String
        Get
            Return _JFNJHJ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            ' This field is derived: a value set directly here lasts only until EmployerAnnuity or
            ' EmployeePaidAnnuity recalculates it, and it triggers nothing downstream.
            _JFNJHJ = value
        End Set
    End Property

    Public Property EmployerPriorYearSalary() As String
        Get
            Return _DWSNDGZJS
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _DWSNDGZJS = value
            ' Recomputes the standard amount from this salary base and the fixed rate, which then
            ' cascades into the share and the excess income.
            setDwAgdJfNjze()
        End Set
    End Property

    Public Property FixedContributionRate() As String
        Get
            Return _GDJFBL
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            ' Rates keep one to seven decimals instead of two, so "0.08" stays "0.08" and "5"
            ' becomes "5.0".
            value = Format(Val(value), "0.0######")
            _GDJFBL = value
            setDwAgdJfNjze()
        End Set
    End Property

    Public Property AnnuityStandardAmount() As String
        Get
            Return _ABZJFNJZE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            ' A value set directly here is overwritten whenever the salary base or the fixed rate
            ' changes, and the share is not recomputed from it.
            _ABZJFNJZE = value
        End Set
    End Property

    Public Property PersonalAnnuityShare() As String
        Get
            Return _GRNJFTJE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _GRNJFTJE = value
        End Set
    End Property

    Public Property PriorYearSalary() As String
        Get
            Return _SNDBRGZJS
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _SNDBRGZJS = value
            ' A change to either salary or to the rate recomputes the contribution ceiling, then
            ' the taxable amount and the excess income.
            setGrjfnjBze()
        End Set
    End Property

    Public Property CurrentYearSalary() As String
        Get
            Return _SNDBDQGZ
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _SNDBDQGZ = value
            setGrjfnjBze()
        End Set
    End Property

    Public Property AnnuityContributionRate() As String
        Get
            Return _GDJFNJBL
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.0######")
            _GDJFNJBL = value
            setGrjfnjBze()
        End Set
    End Property

    Public Property AnnuityContributionCeiling() As String
        Get
            Return _GDJFNJBZE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _GDJFNJBZE = value
        End Set
    End Property

    Public Property AnnuityTaxableAmount() As String
        Get
            Return _JFNJYNSSDE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            ' setGrjfnjsde also writes through this setter, so computed results get the same check
            ' and formatting as typed input.
            _JFNJYNSSDE = value
        End Set
    End Property

    Public Property ExcessAnnuityIncome() As String
        Get
            Return _CBZNJSR
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Exit Property
            End If
            value = Format(Val(value), "0.00")
            _CBZNJSR = value
        End Set
    End Property

    Public Function isDel()
        Return _isDel
    End Function

    ''' <summary>
    ''' Payment total is the employer part plus the employee part, for example 2000 + 500 = 2500.00;
    ''' blank strings count as 0 through Val.
    ''' </summary>
    Private Sub setSrhj()
        _JFNJHJ = Format(Val(_DWJNNJ) + Val(_GRJFNJ), "0.00")
    End Sub

    ''' <summary>
    ''' Standard amount is the employer's prior-year salary base times the fixed rate, for example
    ''' 1000000 × 0.08 = 80000.00; the share is then redone because its threshold is this amount.
    ''' </summary>
    Private Sub setDwAgdJfNjze()
        _ABZJFNJZE = Format(Val(_DWSNDGZJS) * Val(_GDJFBL), "0.00")
        setGryjnGrsdsNjfte()
    End Sub

    Private Sub setGryjnGrsdsNjfte()
        ' The share is nonzero only when the all-staff total exceeds the standard amount: this
        ' person's employer part / all-staff total × (all-staff total − standard), as calc12. For
        ' example, 2000 / 100000 * (100000 - 80000) = 400.00.
        If Val(_QTZGNJZE) > Val(AnnuityStandardAmount) Then
            _GRNJFTJE = Format((Val(_DWJNNJ) / Val(_QTZGNJZE) * (Val(_QTZGNJZE) - Val(_ABZJFNJZE))), "0.00")
        Else
            _GRNJFTJE = "0.00"
        End If

        setCbznjsr()
    End Sub

    ''' <summary>
    ''' The ceiling is the smaller salary times the rate: the current salary is used only when the
    ''' prior salary exceeds it by at least 0.009, and the prior salary otherwise. Prior 10000,
    ''' current 8000 and rate 0.04 give 8000 × 0.04 = 320.00, and prior 8000 with current 10000
    ''' gives the same 320.00. The 0.009 margin treats values that match at two decimals as equal.
    ''' </summary>
    Private Sub setGrjfnjBze()
        If (Val(_SNDBRGZJS) - Val(_SNDBDQGZ)) >= 0.009 Then
            _GDJFNJBZE = Format(Val(_SNDBDQGZ) * Val(AnnuityContributionRate), "0.00")
        Else
            _GDJFNJBZE = Format(Val(_SNDBRGZJS) * Val(AnnuityContributionRate), "0.00")
        End If

        setGrjfnjsde()
    End Sub

    ''' <summary>
    ''' The taxable part is whatever the employee paid above the ceiling, for example 500 paid
    ''' against 320 gives 180.00, and it is zero at or below the ceiling.
    ''' </summary>
    Private Sub setGrjfnjsde()
        If Val(_GRJFNJ) <= Val(_GDJFNJBZE) Then
            AnnuityTaxableAmount = "0.00"
        Else
            AnnuityTaxableAmount = Format(Val(_GRJFNJ) - Val(_GDJFNJBZE), "0.00")
        End If

        setCbznjsr()
    End Sub

    ''' <summary>
    ''' Excess income is the personal share plus the taxable part, for example 400.00 + 180.00 =
    ''' 580.00; every recalculation path ends here, and checkData compares this value with the
    ''' normal-salary record.
    ''' </summary>
    Private Sub setCbznjsr()
        _CBZNJSR = Format(Val(PersonalAnnuityShare) + Val(_JFNJYNSSDE), "0.00")
    End Sub

    '检查必填项是否为空
    Public Function checkData(ByVal pId As String, ByRef pSfzhm As Collection)
        ' Returns True when the row passes. Errors are appended to CommonData.errMsg and
        ' CommonData.hasErr is set, but never cleared here. pSfzhm is the caller's set of ID keys
        ' and must persist across all rows of one pass for duplicates to be found.
        Dim zjhmtmp As String
        Dim ryxxtmp As String
        Dim ret As Boolean = True
        Dim cbjeSet As Collection
        Dim zjhm As Collection
        Dim ryxx As Object

        ' A row whose name and ID number are both empty strings, or are both Nothing, counts as
        ' blank and passes without any check.
        If ("".Equals(_XM) And "".Equals(IdNumber)) Or (_XM Is Nothing And IdNumber Is Nothing) Then
            Return True
        End If

        '姓名和证件号码是否为空
        If "".Equals(_XM) Or _XM Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的姓名不可以为空】")
            CommonData.hasErr = True
            ret = False
        End If
        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的身份证类型不可以为空】")
            CommonData.hasErr = True
            ret = False
        End If
        If "".Equals(_ZJHM) Or _ZJHM Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的身份证件号码不可以为空】")
            CommonData.hasErr = True
            ret = False
        End If

        ' The duplicate key is the ID type followed by the number. The first row with a given key
        ' records it in pSfzhm as a Collection holding the number under "zjhm", so any later row
        ' with the same key is flagged.
        zjhmtmp = _ZJLX & _ZJHM
        '如果纳税人身份证号码存在重复的情况
        If pSfzhm.Contains(zjhmtmp) Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行证照号码存在重复】")
            CommonData.hasErr = True
            ret = False
        Else
            zjhm = New Collection
            zjhm.Add(_ZJHM, "zjhm")
            pSfzhm.Add(zjhm, zjhmtmp)
        End If

        ' Staff records are keyed by name, type and number joined together, so a mismatch in any
        ' one of the three means the person is not found.
        ryxxtmp = _XM & _ZJLX & _ZJHM

        If CommonData._staffs.Contains(ryxxtmp) = False Then
            ' A key found only in CommonData._statffWs gets its own message; in either case the
            ' row fails at once and the income checks below are skipped.
            If CommonData._statffWs.Contains(ryxxtmp) Then
                CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，只能填写非外籍人员相关信息】")
                CommonData.hasErr = True
                Return False
            End If
            CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" & _XM & "的人员在员工信息表中不存在】")
            CommonData.hasErr = True
            Return False
        End If


        ryxx = CommonData._staffs.Item(ryxxtmp)

        cbjeSet = New Collection

        ' The person's record must already hold an "income" collection; without it the function
        ' returns False immediately.
        If Not ryxx.Contains("income") Then
            CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" & _XM & "的人员未填写正常工资薪金,请填写该人员的正常工资薪金!")
            CommonData.hasErr = True
            Return False
        End If
        cbjeSet = ryxx("income")

        ' A 0118 entry that is already present, such as the one saveInfo leaves, is reported as a
        ' duplicate, and checking goes on.
        If cbjeSet.Contains("0118") Then
            CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" & _XM & "的人员存在重复!")
            CommonData.hasErr = True
            ret = False
        End If

        Dim zcgzxxtemp As New Collection
        If Not cbjeSet.Contains("0101") Then
            CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" & _XM & "的人员未填写正常工资薪金,请先填写该人员的正常工资薪金!")
            CommonData.hasErr = True
            ret = False
        Else
            zcgzxxtemp = cbjeSet("0101")
        End If

        ' Item 10 of the 0101 entry is compared numerically with this row's excess income;
        ' Collection indexes start at 1. For example, 580 there against 580.00 here passes, while
        ' 579.99 fails.
        If cbjeSet.Contains("0101") AndAlso Val(zcgzxxtemp(10)) <> Val(_CBZNJSR) Then
            CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" & _XM & "的人员的超标准年金收入与正常工资模板中的超标准年金收入不一致,请确认!")
            CommonData.hasErr = True
            ret = False
        End If

        Return ret
    End Function


    ''' <summary>
    ''' Checks the same staff and 0101 conditions as checkData, but reports through a message box
    ''' and stops at the first problem. An empty-string ID skips every check, while a Nothing ID
    ''' goes on to the name checks.
    ''' </summary>
    Private Sub chkRyHm()

        If "".Equals(_ZJHM) Then '身份证为空不进行姓名检查
            Exit Sub
        End If

        If "".Equals(_XM) Or _XM Is Nothing Then '判断姓名是否为空
            MsgBox("姓名不可以为空!")
            Exit Sub

        End If

        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            MsgBox("身份证类型不可以为空!")
            Exit Sub
        End If

        Dim ryxxtmp As String
        ryxxtmp = _XM & _ZJLX & _ZJHM

        If CommonData._staffs.Contains(ryxxtmp) = False Then
            MsgBox("人员在员工基础信息表中不存在,请确认!")
            Exit Sub
        End If

        Dim ryxx = CommonData._staffs.Item(ryxxtmp)

        Dim cbjeSet As Collection

        If ryxx.Contains("income") Then
            cbjeSet = ryxx("income")

            If Not cbjeSet.Contains("0101") Then
                MsgBox("人员未填写正常工资薪金,请先填写该人员的正常工资薪金!")
                Exit Sub
            End If
        Else
            MsgBox("人员未填写正常工资薪金,请先填写该人员的正常工资薪金!")
            Exit Sub
        End If

    End Sub

    Public Sub saveInfo()
        '保存基本信息
        Dim zjhmtmp As String
        ' Items 1 to 17 are the unkeyed fields in constructor order. The keyed items that follow
        ' put the excess income under SRE, fill the remaining keys with 0.00 and store 12 under
        ' bbz.
        Dim vb1 As New Collection
        vb1.Add(_XM)
        vb1.Add(_ZJLX)
        vb1.Add(_ZJHM)
        vb1.Add(_QTZGNJZE)
        vb1.Add(_DWJNNJ)
        vb1.Add(_GRJFNJ)
        vb1.Add(_JFNJHJ)
        vb1.Add(_DWSNDGZJS)
        vb1.Add(_GDJFBL)
        vb1.Add(_ABZJFNJZE)
        vb1.Add(_GRNJFTJE)
        vb1.Add(_SNDBRGZJS)
        vb1.Add(_SNDBDQGZ)
        vb1.Add(_GDJFNJBL)
        vb1.Add(_GDJFNJBZE)
        vb1.Add(_JFNJYNSSDE)
        vb1.Add(_CBZNJSR)
        vb1.Add(_CBZNJSR, "SRE")
        vb1.Add("0.00", "MSSRE")
        vb1.Add("0.00", "YXKCSF")
        vb1.Add("0.00", "FYKCBZ")
        vb1.Add("0.00", "ZYKCJZE")
        vb1.Add("0.00", "YNSSDE")
        vb1.Add("0.00", "SL")
        vb1.Add("0.00", "SSKCS")
        vb1.Add("0.00", "YKJSE")
        vb1.Add("0.00", "PZJMSE")
        vb1.Add("0.00", "SJKJSE")
        vb1.Add("12", "bbz")

        Dim zjhm As Collection
        zjhm = New Collection

        zjhmtmp = _XM & _ZJLX & _ZJHM
        '存在则取出该人员信息
        If CommonData._staffs.Contains(zjhmtmp) Then
            zjhm = CommonData._staffs.Item(zjhmtmp)
        End If

        Dim cbjeset As Collection

        cbjeset = New Collection

        ' Creates the person's income collection on the first save.
        If zjhm.Contains("income") Then
            cbjeset = zjhm.Item("income")
        Else
            zjhm.Add(cbjeset, "income")
        End If

        ' Collection.Add raises an error on an existing key, so an earlier 0118 entry is removed
        ' first; saving again therefore replaces it.
        If cbjeset.Contains("0118") Then '如果存在先移除
            cbjeset.Remove("0118")
        End If

        cbjeset.Add(vb1, "0118")
    End Sub


    ''' <summary>
    ''' Writes the code 0118 and then the 17 fields in constructor order, each followed by a tab.
    ''' The line therefore ends with a tab, and splitting it yields 19 parts with the fields at
    ''' indexes 1 to 17.
    ''' </summary>
    Public Overrides Function ToString() As String

        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()

        sb.Append("0118" & vbTab)
        sb.Append(_XM & vbTab)
        sb.Append(_ZJLX & vbTab)
        sb.Append(_ZJHM & vbTab)
        sb.Append(_QTZGNJZE & vbTab)
        sb.Append(_DWJNNJ & vbTab)
        sb.Append(_GRJFNJ & vbTab)
        sb.Append(_JFNJHJ & vbTab)
        sb.Append(_DWSNDGZJS & vbTab)
        sb.Append(_GDJFBL & vbTab)
        sb.Append(_ABZJFNJZE & vbTab)
        sb.Append(_GRNJFTJE & vbTab)
        sb.Append(_SNDBRGZJS & vbTab)
        sb.Append(_SNDBDQGZ & vbTab)
        sb.Append(_GDJFNJBL & vbTab)
        sb.Append(_GDJFNJBZE & vbTab)
        sb.Append(_JFNJYNSSDE & vbTab)
        sb.Append(_CBZNJSR & vbTab)

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Copies the 17 data fields straight from another record, bypassing the setters, so no
    ''' validation, formatting or recalculation runs; _isDel and tabNm are not copied.
    ''' </summary>
    Public Sub setAllValue(ByRef param As AnnuityIncomeRecord)
        _XM = param._XM
        _ZJLX = param._ZJLX
        _ZJHM = param._ZJHM
        _QTZGNJZE = param._QTZGNJZE
        _DWJNNJ = param._DWJNNJ
        _GRJFNJ = param._GRJFNJ
        _JFNJHJ = param._JFNJHJ
        _DWSNDGZJS = param._DWSNDGZJS
        _GDJFBL = param._GDJFBL
        _ABZJFNJZE = param._ABZJFNJZE
        _GRNJFTJE = param._GRNJFTJE
        _SNDBRGZJS = param._SNDBRGZJS
        _SNDBDQGZ = param._SNDBDQGZ
        _GDJFNJBL = param._GDJFNJBL
        _GDJFNJBZE = param._GDJFNJBZE
        _JFNJYNSSDE = param._JFNJYNSSDE
        _CBZNJSR = param._CBZNJSR
    End Sub

End Class
