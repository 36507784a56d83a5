' Holds one person's income detail row as strings and keeps its derived tax figures consistent
' with one another. A row is filled in one of three ways: from a split line through New(param),
' through property setters that check numbers and recompute, or by copying another row with
' setAllValue. Setting the taxable income picks the rate and quick deduction, and from those the
' withholding and the actual withholding follow in a chain. checkData checks the row against
' shared staff collections and a per-run duplicate collection. saveInfo and saveReportsInfo then
' file the row under the person's entry in _statffWs, keyed by name, ID type and ID number, and
' ToString writes the row back out as one tab-separated line.
Imports System.Text
Imports VB = Microsoft.VisualBasic

Public Class ForeignTaxpayerIncome

    ''' <summary>
    ''' Every field is a string, amounts included. Arithmetic goes through Val, so an empty or
    ''' Nothing field counts as 0, and text such as "12abc" counts as 12.
    ''' </summary>
    Private _XM As String
    Private _ZJLX As String
    Private _ZJHM As String
    Private _SFMWN As String
    Private _BNYJZHTS As String
    Private _BNYJJZTS As String
    Private _BYZHGZTS As String
    Private _YCLJZCTS As String
    Private _SDXM As String
    Private _SDMX As String
    Private _SDLYD As String
    Private _JNZFHJ As String
    Private _JWZFHJ As String
    Private _JNYSBHJ As String
    Private _JWYSBHJ As String
    Private _JNBCSBHJ As String
    Private _JWBCSBHJ As String
    Private _SBJJ As String
    Private _ZFGJJ As String
    Private _QTKCXM As String
    Private _YXKCFYE As String
    ''' <summary>
    ''' This is the only field with a default besides _isDel. The parameterless constructor keeps
    ''' it, while New(param) overwrites it with param(22).
    ''' </summary>
    Private _FDKCBZ As String = getGsConst()._WJ_KCBZ
    Private _ZYKCJZE As String
    Private _FDFS As String
    Private _GZFDBL As String
    Private _GZFDSE As String
    Private _YNSSDE As String
    Private _SL As String
    Private _SSKCS As String
    Private _YKJSE As String
    Private _PZJME As String
    Private _KDJSE As String
    Private _SJKJE As String
    ''' <summary>
    ''' Assigning True to a String stores the text "True". Nothing else in the class assigns this
    ''' field.
    ''' </summary>
    Private _isDel As String = True
    ''' <summary>
    ''' Running total of SocialInsurance, HousingFund and OtherDeductionItem. Only those three
    ''' setters change it, each adding the new value and subtracting the old. For example, setting
    ''' 100 and then 150 gives 0+100-0=100, then 100+150-100=150. New(param) sums it from the three
    ''' fields; setAllValue copies it.
    ''' </summary>
    Private mssre As Double = 0
    ''' <summary>
    ''' Prefixed to every error message that checkData adds, so the user can tell which template the
    ''' row came from.
    ''' </summary>
    Private tabNm As String = "外籍纳税人收入明细"

    ''' <summary>
    ''' Leaves every field Nothing except the two defaults. The row is then filled through the
    ''' setters, which validate and recompute, or through setAllValue.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Reads indexes 1 to 33 and ignores param(0). This matches ToString, whose first tab-separated
    ''' token is "0102" and whose next 33 tokens are these fields in the same order, so splitting
    ''' that line on tabs and passing the result here rebuilds the row. Values are stored as given,
    ''' with no validation, formatting or tax recalculation.
    ''' </summary>
    Public Sub New(param() As String)
        _XM = param(1)
        _ZJLX = param(2)
        _ZJHM = param(3)
        _SFMWN = param(4)
        _BNYJZHTS = param(5)
        _BNYJJZTS = param(6)
        _BYZHGZTS = param(7)
        _YCLJZCTS = param(8)
        _SDXM = param(9)
        _SDMX = param(10)
        _SDLYD = param(11)
        _JNZFHJ = param(12)
        _JWZFHJ = param(13)
        _JNYSBHJ = param(14)
        _JWYSBHJ = param(15)
        _JNBCSBHJ = param(16)
        _JWBCSBHJ = param(17)
        _SBJJ = param(18)
        _ZFGJJ = param(19)
        _QTKCXM = param(20)
        _YXKCFYE = param(21)
        _FDKCBZ = param(22)
        _ZYKCJZE = param(23)
        _FDFS = param(24)
        _GZFDBL = param(25)
        _GZFDSE = param(26)
        _YNSSDE = param(27)
        _SL = param(28)
        _SSKCS = param(29)
        _YKJSE = param(30)
        _PZJME = param(31)
        _KDJSE = param(32)
        _SJKJE = param(33)
        ' Seeds the running deduction total that the SocialInsurance, HousingFund and
        ' OtherDeductionItem setters later adjust. For example, "300", "200.5" and "" give 500.5.
        mssre = Val(_SBJJ) + Val(_ZFGJJ) + Val(_QTKCXM)
    End Sub

    Public Property PersonName As String
        Get
            Return _XM
        End Get
        Set(value As String)
            _XM = value
        End Set
    End Property

    Public Property IdType As String
        Get
            Return _ZJLX
        End Get
        Set(value As String)
            _ZJLX = value
        End Set
    End Property

    Public Property IdNumber As String
        Get
            Return _ZJHM
        End Get
        Set(value As String)
            ' The number is stored before chkRyHm runs, and a failed lookup only shows a message.
            ' Set PersonName and IdType first, or the empty-field warnings appear even for a valid
            ' person.
            _ZJHM = value
            Call chkRyHm()
        End Set
    End Property

    Public Property StayStatus As String
        Get
            Return _SFMWN
        End Get
        Set(value As String)
            _SFMWN = value
        End Set
    End Property

    Public Property DaysInChinaThisYear As String
        Get
            Return _BNYJZHTS
        End Get
        Set(value As String)
            ' An empty result from chkPosInteger makes the setter return early, leaving the
            ' previous day count in place. Accepted values are stored without reformatting.
            If "".Equals(chkPosInteger(value)) Then
                Return
            End If
            _BNYJZHTS = value
        End Set
    End Property

    Public Property DaysLivedThisYear As String
        Get
            Return _BNYJJZTS
        End Get
        Set(value As String)
            If "".Equals(chkPosInteger(value)) Then
                Return
            End If
            _BNYJJZTS = value
        End Set
    End Property

    Public Property DaysWorkedInChina As String
        Get
            Return _BYZHGZTS
        End Get
        Set(value As String)
            If "".Equals(chkPosInteger(value)) Then
                Return
            End If
            _BYZHGZTS = value
        End Set
    End Property

    Public Property DaysPriorCumulative As String
        Get
            Return _YCLJZCTS
        End Get
        Set(value As String)
            If "".Equals(chkPosInteger(value)) Then
                Return
            End If
            _YCLJZCTS = value
        End Set
    End Property

    Public Property IncomeItem As String
        Get
            Return _SDXM
        End Get
        Set(value As String)
            _SDXM = value
        End Set
    End Property

    Public Property IncomeDetailCode As String
        Get
            Return _SDMX
        End Get
        Set(value As String)
            _SDMX = value
            ' Only this detail code refreshes the input form, and chkYnse also skips automatic
            ' rate selection for it. For this code, TaxRate and QuickDeduction are entered by
            ' hand, and each of those setters recomputes the withholding.
            If "0115".Equals(_SDMX) Then
                Call GsInputForm.updateWjUI()
            End If
        End Set
    End Property

    Public Property IncomeSourceRegion As String
        Get
            Return _SDLYD
        End Get
        Set(value As String)
            _SDLYD = value
        End Set
    End Property

    Public Property DomesticPaidTotal As String
        Get
            Return _JNZFHJ
        End Get
        Set(value As String)
            ' An empty result from chkPosNum rejects the value silently and keeps the old amount.
            ' Unlike the deduction setters further down, this amount is stored as typed rather
            ' than reformatted to two decimals.
            If "".Equals(chkPosNum(value)) Then
                Return
            End If
            _JNZFHJ = value
        End Set
    End Property

    Public Property OverseasPaidTotal As String
        Get
            Return _JWZFHJ
        End Get
        Set(value As String)
            If "".Equals(chkPosNum(value)) Then
                Return
            End If
            _JWZFHJ = value
        End Set
    End Property

    Public Property DomesticTaxableTotal As String
        Get
            Return _JNYSBHJ
        End Get
        Set(value As String)
            If "".Equals(chkPosNum(value)) Then
                Return
            End If
            _JNYSBHJ = value
        End Set
    End Property

    Public Property OverseasTaxableTotal As String
        Get
            Return _JWYSBHJ
        End Get
        Set(value As String)
            If "".Equals(chkPosNum(value)) Then
                Return
            End If
            _JWYSBHJ = value
        End Set
    End Property

    Public Property DomesticSupplementaryInsuranceTotal As String
        Get
            Return _JNBCSBHJ
        End Get
        Set(value As String)
            If "".Equals(chkPosNum(value)) Then
                Return
            End If
            _JNBCSBHJ = value
        End Set
    End Property

    Public Property OverseasSupplementaryInsuranceTotal As String
        Get
            Return _JWBCSBHJ
        End Get
        Set(value As String)
            If "".Equals(chkPosNum(value)) Then
                Return
            End If
            _JWBCSBHJ = value
        End Set
    End Property

    Public Property SocialInsurance As String
        Get
            Return _SBJJ
        End Get
        Set(value As String)
            If "".Equals(chkPosNum(value)) Then
                Return
            End If
            ' Formatting before the total is updated means mssre uses the same two-decimal value
            ' that ends up stored, so "100.5" becomes "100.50" and adds 100.5.
            value = Val(value).ToString("0.00")
            mssre = mssre + Val(value) - Val(_SBJJ)
            _SBJJ = value
        End Set
    End Property

    Public Property HousingFund As String
        Get
            Return _ZFGJJ
        End Get
        Set(value As String)
            If "".Equals(chkPosNum(value)) Then
                Return
            End If
            value = Val(value).ToString("0.00")
            mssre = mssre + Val(value) - Val(_ZFGJJ)
            _ZFGJJ = value
        End Set
    End Property

    Public Property OtherDeductionItem As String
        Get
            Return _QTKCXM
        End Get
        Set(value As String)
            If "".Equals(chkPosNum(value)) Then
                Return
            End If
            value = Val(value).ToString("0.00")
            mssre = mssre + Val(value) - Val(_QTKCXM)
            _QTKCXM = value
        End Set
    End Property

    Public Property EffectiveDeductionBalance As String
        Get
            Return _YXKCFYE
        End Get
        Set(value As String)
            If "".Equals(chkPosNum(value)) Then
                Return
            End If
            value = Val(value).ToString("0.00")
            _YXKCFYE = value
        End Set
    End Property

    Public Property DeductionFlag As String
        Get
            Return _FDKCBZ
        End Get
        Set(value As String)
            If "".Equals(chkPosNum(value)) Then
                Return
            End If
            value = Val(value).ToString("0.00")
            _FDKCBZ = value
        End Set
    End Property

    Public Property SpecialDeductionBase As String
        Get
            Return _ZYKCJZE
        End Get
        Set(value As String)
            If "".Equals(chkPosNum(value)) Then
                Return
            End If
            value = Val(value).ToString("0.00")
            _ZYKCJZE = value
        End Set
    End Property

    Public Property ApportionMethod As String
        Get
            Return _FDFS
        End Get
        Set(value As String)
            _FDFS = value
        End Set
    End Property

    Public Property SalarySharingRatio As String
        Get
            Return _GZFDBL
        End Get
        Set(value As String)
            If "".Equals(chkPosNum(value)) Then
                Return
            End If
            ' A ratio above 1, such as 1.5, shows a message and keeps the previous ratio. 1 itself
            ' passes, and so does 0.35.
            If Val(value) > 1 Then
                MsgBox("该值为比例,应该填写小于1的正数")
                Return
            End If
            _GZFDBL = value
        End Set
    End Property

    Public Property SalarySharedTax As String
        Get
            Return _GZFDSE
        End Get
        Set(value As String)
            If "".Equals(chkPosNum(value)) Then
                Return
            End If
            value = Val(value).ToString("0.00")
            _GZFDSE = value
        End Set
    End Property

    Public Property YNSSDE As String
        Get
            Return _YNSSDE
        End Get
        Set(value As String)
            If "".Equals(chkPosNum(value)) Then
                Return
            End If
            ' For example, "8000" is stored as "8000.00" before chkYnse derives the rate from it.
            value = Val(value).ToString("0.00")
            _YNSSDE = value
            Call chkYnse()
        End Set
    End Property

    Public Property TaxRate As String
        Get
            Return _SL
        End Get
        Set(value As String)
            If "".Equals(chkPosNum(value)) Then
                Return
            End If
            ' The raw text is stored, and the withholding is then recomputed with the new rate and
            ' the current taxable income and quick deduction.
            _SL = value
            value = Val(value).ToString("0.0######")
            Call setYkjse()
        End Set
    End Property

    Public Property QuickDeduction As String
        Get
            Return _SSKCS
        End Get
        Set(value As String)
            If "".Equals(chkPosNum(value)) Then
                Return
            End If
            value = Val(value).ToString("0.00")
            _SSKCS = value
            ' Recomputes using the new quick deduction, the current rate and the current taxable
            ' income, and then also the actual withholding.
            Call setYkjse()
        End Set
    End Property

    Public Property WithholdingTax As String
        Get
            Return _YKJSE
        End Get
        Set(value As String)
            If "".Equals(chkPosNum(value)) Then
                Return
            End If
            ' Stored as given without any recalculation. The next time setYkjse runs, it replaces
            ' this value with the computed one.
            _YKJSE = value
        End Set
    End Property

    Public Property ReliefAmount As String
        Get
            Return _PZJME
        End Get
        Set(value As String)
            If "".Equals(chkPosNum(value)) Then
                Return
            End If
            value = Val(value).ToString("0.00")
            _PZJME = value
        End Set
    End Property

    Public Property DeductibleAmount As String
        Get
            Return _KDJSE
        End Get
        Set(value As String)
            If "".Equals(chkPosNum(value)) Then
                Return
            End If
            value = Val(value).ToString("0.00")
            _KDJSE = value
        End Set
    End Property

    Public Property ActualWithholding As String
        Get
            Return _SJKJE
        End Get
        Set(value As String)
            If "".Equals(chkPosNum(value)) Then
                Return
            End If
            ' Stored as given. setSjkjse replaces it whenever the withholding is recomputed.
            _SJKJE = value
        End Set
    End Property

    ''' <summary>
    ''' Has no declared return type, so it returns the String field as an Object, which is "True"
    ''' for every instance.
    ''' </summary>
    Public Function isDel()
        Return _isDel
    End Function

    ''' <summary>
    ''' Runs after each change to the taxable income. For detail code "0115" it returns early,
    ''' leaving the rate, quick deduction and withholding as they were.
    ''' </summary>
    Private Sub chkYnse()
        If "0115".Equals(_SDMX) Then
            Return
        End If
        ' The rate is assigned to the field directly, before the QuickDeduction setter runs, so
        ' the setYkjse call inside that setter already uses the new rate.
        _SL = getTaxRat(_YNSSDE)
        QuickDeduction = getSSKCS(_YNSSDE)
        ' Recomputes once more, so the withholding is refreshed even when the QuickDeduction
        ' setter rejected the looked-up value and kept the old one.
        Call setYkjse()
    End Sub

    ''' <summary>
    ''' Withholding is taxable income times rate minus quick deduction, floored at 0. For example,
    ''' 10000 × 0.2 − 375 = 1625, while 1000 × 0.03 − 210 = −180 becomes 0.
    ''' </summary>
    Private Sub setYkjse()
        Dim t = Val(_YNSSDE) * Val(_SL) - Val(_SSKCS)
        If t <= 0 Then
            t = 0
        End If
        ' The integer 0 is passed as the format string "0", so the result is rounded to whole
        ' units; 1625.4 becomes "1625". The actual withholding then follows from it.
        _YKJSE = t.ToString(0)
        Call setSjkjse()
    End Sub

    Private Sub setSjkjse()
        ' Actual withholding is withholding minus relief minus the deductible amount, rounded the
        ' same way but not floored. For example, 1625 − 100 − 2000 gives "-475".
        _SJKJE = (Val(_YKJSE) - Val(_PZJME) - Val(_KDJSE)).ToString(0)
    End Sub

    ''' <summary>
    ''' Shows message boxes only; it never clears the number or reports back to its caller. An empty
    ''' number skips every check.
    ''' </summary>
    Private Sub chkRyHm()
        If "".Equals(_ZJHM) Then
            Return
        End If
        If "".Equals(_XM) Or _XM Is Nothing Then
            MsgBox("姓名不可以为空!")
            Return
        End If
        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            MsgBox("身份证类型不可以为空!")
            Return
        End If
        ' The lookup key is name, ID type and ID number joined with no separator, the same key
        ' that checkData, saveInfo and saveReportsInfo use.
        Dim t = _XM & _ZJLX & _ZJHM
        If Not _statffWs.Contains(t) Then
            MsgBox("人员在员工基础信息表中不存在,请确认!")
            Return
        End If
    End Sub

    ''' <summary>
    ''' Runs every check and adds one message to CommonData.errMsg for each problem, setting hasErr,
    ''' and returns whether the row may be added. Rows that are fully blank return True without any
    ''' checks.
    ''' </summary>
    Public Function checkData(ByVal pId As String, ByRef pWjzzhm As VB.Collection)
        Dim canAdd As Boolean = True
        ' And binds tighter than Or. The row counts as blank only when name and number are both ""
        ' or both Nothing, so a mix of "" and Nothing is still checked.
        If "".Equals(_XM) And "".Equals(IdNumber) Or _XM Is Nothing And IdNumber Is Nothing Then
            Return True
        End If
        If "".Equals(_XM) Or _XM Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的姓名不可以为空】")
            hasErr = True
            canAdd = False
        End If
        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的身份证类型不可以为空】")
            hasErr = True
            canAdd = False
        End If
        If "".Equals(_ZJHM) Or _ZJHM Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的身份证件号码不可以为空】")
            hasErr = True
            canAdd = False
        End If
        ' Two rows for the same ID type, number and detail code clash here, whatever names they
        ' carry. Only the first such row is registered, and later ones are reported as duplicates.
        Dim t = _ZJLX & _ZJHM & _SDMX
        If pWjzzhm.Contains(t) Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行所得项目明细存在重复】")
            hasErr = True
            canAdd = False
        Else
            ' Registration happens even when the earlier checks failed, so a later row with the
            ' same key is still reported as a duplicate.
            Dim tC As New VB.Collection
            tC.Add(_ZJHM, "zjhm")
            pWjzzhm.Add(tC, t)
        End If
        ' Counts each distinct ID type and number once across all rows, no matter how many detail
        ' codes the person has.
        If Not srMxLst.Contains(_ZJLX & _ZJHM) Then
            srMxLst.Add(_ZJLX & _ZJHM, _ZJLX & _ZJHM)
            srZjlen += 1
        End If
        Dim staffKey = _XM & _ZJLX & _ZJHM
        ' A person found in _staffs but not in _statffWs stops the checks at once with False. A
        ' person missing from both only marks the row as unaddable.
        If Not _statffWs.Contains(staffKey) Then
            If _staffs.Contains(staffKey) Then
                CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，只能填写外籍人员相关信息】")
                hasErr = True
                Return False
            Else
                CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & _ZJHM & "，姓名为" & _XM & "的人员在员工信息表中不存在】")
                hasErr = True
                canAdd = False
            End If
        End If
        Return canAdd
    End Function

    Public Sub saveInfo()
        '空行跳过，同 checkData（空行没有明细代码作键）
        If "".Equals(_XM) And "".Equals(_ZJHM) Or _XM Is Nothing And _ZJHM Is Nothing Then Return
        ' The first 33 entries are positional, in the same order as New(param), and VB.Collection
        ' is 1-based. So tC(16) and tC(17) below are the two supplementary insurance totals, and
        ' tC(21) to tC(33) run from the effective deduction balance to the actual withholding.
        Dim tC As New VB.Collection
        tC.Add(_XM)
        tC.Add(_ZJLX)
        tC.Add(_ZJHM)
        tC.Add(_SFMWN)
        tC.Add(_BNYJZHTS)
        tC.Add(_BNYJJZTS)
        tC.Add(_BYZHGZTS)
        tC.Add(_YCLJZCTS)
        tC.Add(_SDXM)
        tC.Add(_SDMX)
        tC.Add(_SDLYD)
        tC.Add(_JNZFHJ)
        tC.Add(_JWZFHJ)
        tC.Add(_JNYSBHJ)
        tC.Add(_JWYSBHJ)
        tC.Add(_JNBCSBHJ)
        tC.Add(_JWBCSBHJ)
        tC.Add(_SBJJ)
        tC.Add(_ZFGJJ)
        tC.Add(_QTKCXM)
        tC.Add(_YXKCFYE)
        tC.Add(_FDKCBZ)
        tC.Add(_ZYKCJZE)
        tC.Add(_FDFS)
        tC.Add(_GZFDBL)
        tC.Add(_GZFDSE)
        tC.Add(_YNSSDE)
        tC.Add(_SL)
        tC.Add(_SSKCS)
        tC.Add(_YKJSE)
        tC.Add(_PZJME)
        tC.Add(_KDJSE)
        tC.Add(_SJKJE)
        ' Same sum as in saveReportsInfo: for example, 120 + 80.5 gives "200.50", stored under key
        ' "SRE".
        Dim t = Val(tC(16)) + Val(tC(17))
        tC.Add(Format(t, "0.00"), "SRE")
        tC.Add(Format(mssre, "0.00"), "MSSRE")
        ' The keyed copies are appended after position 33, so they do not shift the positional
        ' entries they read. The two copies here keep the stored text, while the later ones are
        ' reformatted to two decimals.
        tC.Add(tC(21), "YXKCSF")
        tC.Add(tC(22), "FYKCBZ")
        tC.Add(Format(Val(tC(23)), "0.00"), "ZYKCJZE")
        tC.Add(Format(Val(tC(27)), "0.00"), "YNSSDE")
        tC.Add(Format(Val(tC(28)), "0.00"), "SL")
        tC.Add(Format(Val(tC(29)), "0.00"), "SSKCS")
        tC.Add(Format(Val(tC(30)), "0.00"), "YKJSE")
        tC.Add(Format(Val(tC(31)), "0.00"), "PZJMSE")
        tC.Add(Format(Val(tC(33)), "0.00"), "SJKJSE")
        tC.Add("02", "bbz")

        Dim cC As New VB.Collection
        Dim _key = _XM & _ZJLX & _ZJHM
        ' If the person is not in _statffWs, cC stays a new collection that is never attached
        ' anywhere, so what is built below is not kept.
        If _statffWs.Contains(_key) Then
            cC = _statffWs(_key)
        End If

        Dim [tO] As New VB.Collection
        ' The person's "income" collection is created on the first save and holds one entry per
        ' detail code.
        If cC.Contains("income") Then
            [tO] = cC("income")
        Else
            cC.Add([tO], "income")
        End If

        ' Removing first lets a repeated save replace the person's entry for this detail code
        ' instead of raising a duplicate-key error.
        If [tO].Contains(_SDMX) Then
            [tO].Remove(_SDMX)
        End If
        [tO].Add(tC, _SDMX)
    End Sub

    ''' <summary>
    ''' Appends one report line for the tax period pSssqq to pSssqz. bC(6) is the person's 国籍
    ''' code in basicInfo.
    ''' </summary>
    Public Sub saveReportsInfo(ByVal pSssqq As String, ByVal pSssqz As String)
        Dim cc As New VB.Collection
        Dim key = _XM & _ZJLX & _ZJHM
        If _statffWs.Contains(key) Then
            cc = _statffWs(key)
        End If
        ' New String(45) has 46 Nothing elements, so bC(6) below stays a valid index and yields
        ' Nothing when the person has no basicInfo.
        Dim bC As New ArrayList(New String(45) {})
        If cc.Contains("basicInfo") Then
            bC = cc("basicInfo")
        End If
        Dim tC As New ArrayList
        tC.Add(_XM)
        tC.Add(_ZJLX)
        tC.Add(_ZJHM)
        tC.Add(bC(6))
        tC.Add(_SDXM)
        tC.Add(_SDMX)
        tC.Add(pSssqq)
        tC.Add(pSssqz)
        ' Reads the overseas amount through its getter, which returns the same field. The sum
        ' matches SRE in saveInfo.
        Dim t = Val(_JNBCSBHJ) + Val(OverseasSupplementaryInsuranceTotal)
        tC.Add(Format(t, "0.00"))
        tC.Add(Format(mssre, "0.00"))
        tC.Add(_YXKCFYE)
        tC.Add(_ZYKCJZE)
        tC.Add(_FDKCBZ)
        tC.Add(_YNSSDE)
        tC.Add(_SL)
        tC.Add(_SSKCS)
        tC.Add(_YKJSE)
        tC.Add(_PZJME)
        tC.Add(_SJKJE)
        ' Twenty entries in all, the last one empty. Unlike saveInfo, amounts are added as stored,
        ' without reformatting.
        tC.Add("")
        ' The report key is detail code and item; a second line with the same key replaces the first.
        Dim xmmx = _SDMX & "-" & _SDXM
        Dim rC As New VB.Collection
        ' The person's "report" collection is created when the first line is added. As in
        ' saveInfo, a person missing from _statffWs leaves cc detached.
        If cc.Contains("report") Then
            rC = cc("report")
            If rC.Contains(xmmx) Then rC.Remove(xmmx)
            rC.Add(tC, xmmx)
        Else
            rC.Add(tC, xmmx)
            cc.Add(rC, "report")
        End If
    End Sub

    Public Overrides Function ToString() As String
        Dim tBuilder As New StringBuilder
        ' The fixed first token fills slot 0, which New(param) skips, so the indexes of the split
        ' fields line up with the constructor's.
        tBuilder.Append("0102" & vbTab)
        tBuilder.Append(_XM & vbTab)
        tBuilder.Append(_ZJLX & vbTab)
        tBuilder.Append(_ZJHM & vbTab)
        tBuilder.Append(_SFMWN & vbTab)
        tBuilder.Append(_BNYJZHTS & vbTab)
        tBuilder.Append(_BNYJJZTS & vbTab)
        tBuilder.Append(_BYZHGZTS & vbTab)
        tBuilder.Append(_YCLJZCTS & vbTab)
        tBuilder.Append(_SDXM & vbTab)
        tBuilder.Append(_SDMX & vbTab)
        tBuilder.Append(_SDLYD & vbTab)
        tBuilder.Append(_JNZFHJ & vbTab)
        tBuilder.Append(_JWZFHJ & vbTab)
        tBuilder.Append(_JNYSBHJ & vbTab)
        tBuilder.Append(_JWYSBHJ & vbTab)
        tBuilder.Append(_JNBCSBHJ & vbTab)
        tBuilder.Append(_JWBCSBHJ & vbTab)
        tBuilder.Append(_SBJJ & vbTab)
        tBuilder.Append(_ZFGJJ & vbTab)
        tBuilder.Append(_QTKCXM & vbTab)
        tBuilder.Append(_YXKCFYE & vbTab)
        tBuilder.Append(_FDKCBZ & vbTab)
        tBuilder.Append(_ZYKCJZE & vbTab)
        tBuilder.Append(_FDFS & vbTab)
        tBuilder.Append(_GZFDBL & vbTab)
        tBuilder.Append(_GZFDSE & vbTab)
        tBuilder.Append(_YNSSDE & vbTab)
        tBuilder.Append(_SL & vbTab)
        tBuilder.Append(_SSKCS & vbTab)
        tBuilder.Append(_YKJSE & vbTab)
        tBuilder.Append(_PZJME & vbTab)
        tBuilder.Append(_KDJSE & vbTab)
        ' Every field, including the last, is followed by a tab. Splitting the line on tabs
        ' therefore gives 35 elements, the last of them empty.
        tBuilder.Append(_SJKJE & vbTab)
        Return tBuilder.ToString
    End Function

    ''' <summary>
    ''' Copies fields directly, bypassing the setters, so nothing is validated or recalculated.
    ''' mssre is copied too; _isDel is not.
    ''' </summary>
    Public Sub setAllValue(ByRef param As ForeignTaxpayerIncome)
        _XM = param._XM
        _ZJLX = param._ZJLX
        _ZJHM = param._ZJHM
        _SFMWN = param._SFMWN
        _BNYJZHTS = param._BNYJZHTS
        _BNYJJZTS = param._BNYJJZTS
        _BYZHGZTS = param._BYZHGZTS
        _YCLJZCTS = param._YCLJZCTS
        _SDXM = param._SDXM
        _SDMX = param._SDMX
        _SDLYD = param._SDLYD
        _JNZFHJ = param._JNZFHJ
        _JWZFHJ = param._JWZFHJ
        _JNYSBHJ = param._JNYSBHJ
        _JWYSBHJ = param._JWYSBHJ
        _JNBCSBHJ = param._JNBCSBHJ
        _JWBCSBHJ = param._JWBCSBHJ
        _SBJJ = param._SBJJ
        _ZFGJJ = param._ZFGJJ
        _QTKCXM = param._QTKCXM
        _YXKCFYE = param._YXKCFYE
        _FDKCBZ = param._FDKCBZ
        _ZYKCJZE = param._ZYKCJZE
        _FDFS = param._FDFS
        _GZFDBL = param._GZFDBL
        _GZFDSE = param._GZFDSE
        _YNSSDE = param._YNSSDE
        _SL = param._SL
        _SSKCS = param._SSKCS
        _YKJSE = param._YKJSE
        _PZJME = param._PZJME
        _KDJSE = param._KDJSE
        _SJKJE = param._SJKJE
        ' The deduction total is copied as is rather than recomputed from the three copied fields.
        mssre = param.mssre
    End Sub
End Class
