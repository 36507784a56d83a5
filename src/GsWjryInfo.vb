' Turns one tab-separated line of 46 text columns into fields, either through the string
' constructor or through the properties, some of whose setters check a date or a postcode.
' checkData validates one row against a Collection of ID keys that the caller owns across rows,
' writing messages to CommonData.errMsg and setting CommonData.hasErr. saveInfo then stores the
' row's values in CommonData._statffWs under a key built from ZWM, ZJLX and ZJHM. ToString writes
' the fields back in the column order the constructor reads, and setAllValue copies every field
' from another instance without running any setter check. checkData and saveInfo both skip a row
' whose ZWM, YWM and ZJHM are all empty or all Nothing.
Imports System.Text
Public Class GsWjryInfo

    ''' <summary>
    ''' The 46 fields are declared in column order. The constructor, ToString, saveInfo and
    ''' setAllValue all walk them in this same order, so a column that is added or moved has to
    ''' change at the same position in all four, or parsed rows will shift.
    ''' </summary>
    Private _XH As String
    Private _ZWM As String
    Private _YWM As String
    Private _ZJLX As String
    Private _ZJHM As String
    Private _CSRQ As String
    Private _GJ As String
    Private _XB As String
    Private _TXDZ As String
    Private _LXDH As String
    Private _YB As String
    Private _GZDW As String
    Private _CSDZW As String
    Private _CSDYW As String
    Private _JWDZZW As String
    Private _JWDZYW As String
    Private _WJNSRBM As String
    Private _LDJYZHM As String
    Private _ZY As String
    Private _JNZW As String
    Private _JWZW As String
    Private _SFYRJ As String
    Private _RJSJ As String
    Private _RZQX As String
    Private _YJZHSJ As String
    Private _YJLJSJ As String
    Private _JNRZDW As String
    Private _JNRZDWDZ As String
    Private _JNRZDWSWDJH As String
    Private _JNRZDWYB As String
    Private _JNRZDWLXDH As String
    Private _JNSPDW As String
    Private _JNSPDWDZ As String
    Private _JNSPDWSWDJH As String
    Private _JNSPDWYB As String
    Private _JNSPDWLXDH As String
    Private _JWPQGSMC As String
    Private _JWPQGSMCYW As String
    Private _JWPQGSDZ As String
    Private _JWPQGSDZYW As String
    Private _JWZFD As String
    Private _JNZFD As String
    Private _SFGY As String
    Private _SFDS As String
    Private _FDF As String
    Private _YJLJSFKYQ As String

    '是否删除状态的标记
    Private _isDel As String = True

    ''' <summary>
    ''' Leaves every field Nothing. checkData and saveInfo treat such an instance as a blank row,
    ''' because ZWM, YWM and ZJHM are then all Nothing.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns columns 0 to 45 straight to the fields, so the date and postcode checks in the
    ''' property setters do not run on parsed data. Columns past index 45 are ignored.
    ''' </summary>
    Public Sub New(ByVal pWjry As String)
        ' An empty or Nothing line returns early with every field still Nothing. Or evaluates both
        ' sides, but "".Equals(Nothing) is simply False, so the Nothing case does not throw here.
        If ("".Equals(pWjry) Or pWjry Is Nothing) Then
            Return
        End If

        '以tab键split字段
        Dim wjries = pWjry.Split(vbTab)
        ' i moves forward one column per field. A line with fewer than 46 columns throws
        ' IndexOutOfRangeException at the first missing index: a line with 10 tabs splits into 11
        ' elements and fails when i reaches 11 for _GZDW. Empty columns between adjacent tabs
        ' arrive as "" rather than Nothing.
        Dim i As Integer = 0
        _XH = wjries(i)
        i = i + 1
        _ZWM = wjries(i)
        i = i + 1
        _YWM = wjries(i)
        i = i + 1
        _ZJLX = wjries(i)
        i = i + 1
        _ZJHM = wjries(i)
        i = i + 1
        _CSRQ = wjries(i)
        i = i + 1
        _GJ = wjries(i)
        i = i + 1
        _XB = wjries(i)
        i = i + 1
        _TXDZ = wjries(i)
        i = i + 1
        _LXDH = wjries(i)
        i = i + 1
        _YB = wjries(i)
        i = i + 1
        _GZDW = wjries(i)
        i = i + 1
        _CSDZW = wjries(i)
        i = i + 1
        _CSDYW = wjries(i)
        i = i + 1
        _JWDZZW = wjries(i)
        i = i + 1
        _JWDZYW = wjries(i)
        i = i + 1
        _WJNSRBM = wjries(i)
        i = i + 1
        _LDJYZHM = wjries(i)
        i = i + 1
        _ZY = wjries(i)
        i = i + 1
        _JNZW = wjries(i)
        i = i + 1
        _JWZW = wjries(i)
        i = i + 1
        _SFYRJ = wjries(i)
        i = i + 1
        _RJSJ = wjries(i)
        i = i + 1
        _RZQX = wjries(i)
        i = i + 1
        _YJZHSJ = wjries(i)
        i = i + 1
        _YJLJSJ = wjries(i)
        i = i + 1
        _JNRZDW = wjries(i)
        i = i + 1
        _JNRZDWDZ = wjries(i)
        i = i + 1
        _JNRZDWSWDJH = wjries(i)
        i = i + 1
        _JNRZDWYB = wjries(i)
        i = i + 1
        _JNRZDWLXDH = wjries(i)
        i = i + 1
        _JNSPDW = wjries(i)
        i = i + 1
        _JNSPDWDZ = wjries(i)
        i = i + 1
        _JNSPDWSWDJH = wjries(i)
        i = i + 1
        _JNSPDWYB = wjries(i)
        i = i + 1
        _JNSPDWLXDH = wjries(i)
        i = i + 1
        _JWPQGSMC = wjries(i)
        i = i + 1
        _JWPQGSMCYW = wjries(i)
        i = i + 1
        _JWPQGSDZ = wjries(i)
        i = i + 1
        _JWPQGSDZYW = wjries(i)
        i = i + 1
        _JWZFD = wjries(i)
        i = i + 1
        _JNZFD = wjries(i)
        i = i + 1
        _SFGY = wjries(i)
        i = i + 1
        _SFDS = wjries(i)
        i = i + 1
        _FDF = wjries(i)
        i = i + 1
        ' Index 45 is the last column read. The trailing tab from ToString produces a 47th empty
        ' element that is never touched, so ToString output parses back to the same values.
        _YJLJSFKYQ = wjries(i)

    End Sub


#Region "プロパティー定義"
    ''' <summary>
    ''' Most properties only pass the value through. CSRQ, RJSJ and YJLJSJ check dates, and YB goes
    ''' through CommonData.chkYb, but none of these checks run when the constructor or setAllValue
    ''' fills the fields.
    ''' </summary>
    Public Property XH() As String
        Get
            Return _XH
        End Get
        Set(ByVal value As String)
            _XH = value
        End Set
    End Property

    Public Property ZWM() As String
        Get
            Return _ZWM
        End Get
        Set(ByVal value As String)
            _ZWM = value
        End Set
    End Property

    Public Property YWM() As String
        Get
            Return _YWM
        End Get
        Set(ByVal value As String)
            _YWM = value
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
        End Set
    End Property

    Public Property CSRQ() As String
        Get
            Return _CSRQ
        End Get
        Set(ByVal value As String)
            ' checkDateFormat is used only as a test here. A parseable value is stored exactly as
            ' given, not in the yyyy-MM-dd form the helper returns, so "2012/12/31" stays
            ' "2012/12/31".
            Dim datestr As String = checkDateFormat(value)
            If Not "".Equals(datestr) Then
                _CSRQ = value
            Else
                ' An unparseable value, including an empty string, pops a modal message and clears
                ' the field to "". checkData later reports that empty field as a missing required
                ' column.
                MsgBox("【外籍人员信息子模板：出生日期必须是""2012/12/31""格式的日期】")
                _CSRQ = ""
            End If
        End Set
    End Property

    Public Property GJ() As String
        Get
            Return _GJ
        End Get
        Set(ByVal value As String)
            _GJ = value
        End Set
    End Property

    Public Property XB() As String
        Get
            Return _XB
        End Get
        Set(ByVal value As String)
            _XB = value
        End Set
    End Property

    Public Property TXDZ() As String
        Get
            Return _TXDZ
        End Get
        Set(ByVal value As String)
            _TXDZ = value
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

    Public Property YB() As String
        Get
            Return _YB
        End Get
        Set(ByVal value As String)
            ' When CommonData.chkYb rejects the value, the setter returns without assigning. The
            ' previous value stays, and no message is recorded here.
            If Not CommonData.chkYb(value) Then
                Return
            End If
            _YB = value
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

    Public Property CSDZW() As String
        Get
            Return _CSDZW
        End Get
        Set(ByVal value As String)
            _CSDZW = value
        End Set
    End Property

    Public Property CSDYW() As String
        Get
            Return _CSDYW
        End Get
        Set(ByVal value As String)
            _CSDYW = value
        End Set
    End Property

    Public Property JWDZZW() As String
        Get
            Return _JWDZZW
        End Get
        Set(ByVal value As String)
            _JWDZZW = value
        End Set
    End Property

    Public Property JWDZYW() As String
        Get
            Return _JWDZYW
        End Get
        Set(ByVal value As String)
            _JWDZYW = value
        End Set
    End Property

    Public Property WJNSRBM() As String
        Get
            Return _WJNSRBM
        End Get
        Set(ByVal value As String)
            _WJNSRBM = value
        End Set
    End Property

    Public Property LDJYZHM() As String
        Get
            Return _LDJYZHM
        End Get
        Set(ByVal value As String)
            _LDJYZHM = value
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

    Public Property JNZW() As String
        Get
            Return _JNZW
        End Get
        Set(ByVal value As String)
            _JNZW = value
        End Set
    End Property

    Public Property JWZW() As String
        Get
            Return _JWZW
        End Get
        Set(ByVal value As String)
            _JWZW = value
        End Set
    End Property

    Public Property SFYRJ() As String
        Get
            Return _SFYRJ
        End Get
        Set(ByVal value As String)
            _SFYRJ = value
        End Set
    End Property

    Public Property RJSJ() As String
        Get
            Return _RJSJ
        End Get
        Set(ByVal value As String)
            ' Follows the same date rule as CSRQ: text that IsDate accepts is kept as entered, and
            ' anything else shows a message and leaves "".
            Dim datestr As String = checkDateFormat(value)
            If Not "".Equals(datestr) Then
                _RJSJ = value
            Else
                MsgBox("【外籍人员信息子模板：入境时间必须是""2012/12/31""格式的日期】")
                _RJSJ = ""
            End If
        End Set
    End Property

    Public Property RZQX() As String
        Get
            Return _RZQX
        End Get
        Set(ByVal value As String)
            _RZQX = value
        End Set
    End Property

    Public Property YJZHSJ() As String
        Get
            Return _YJZHSJ
        End Get
        Set(ByVal value As String)
            _YJZHSJ = value
        End Set
    End Property

    Public Property YJLJSJ() As String
        Get
            Return _YJLJSJ
        End Get
        Set(ByVal value As String)
            ' Follows the same pattern again. YJZHSJ above has no date check and accepts any text.
            Dim datestr As String = checkDateFormat(value)
            If Not "".Equals(datestr) Then
                _YJLJSJ = value
            Else
                MsgBox("【外籍人员信息子模板：预计离境时间必须是""2012/12/31""格式的日期】")
                _YJLJSJ = ""
            End If
        End Set
    End Property

    Public Property JNRZDW() As String
        Get
            Return _JNRZDW
        End Get
        Set(ByVal value As String)
            _JNRZDW = value
        End Set
    End Property

    Public Property JNRZDWDZ() As String
        Get
            Return _JNRZDWDZ
        End Get
        Set(ByVal value As String)
            _JNRZDWDZ = value
        End Set
    End Property

    Public Property JNRZDWSWDJH() As String
        Get
            Return _JNRZDWSWDJH
        End Get
        Set(ByVal value As String)
            _JNRZDWSWDJH = value
        End Set
    End Property

    Public Property JNRZDWYB() As String
        Get
            Return _JNRZDWYB
        End Get
        Set(ByVal value As String)
            _JNRZDWYB = value
        End Set
    End Property

    Public Property JNRZDWLXDH() As String
        Get
            Return _JNRZDWLXDH
        End Get
        Set(ByVal value As String)
            _JNRZDWLXDH = value
        End Set
    End Property

    Public Property JNSPDW() As String
        Get
            Return _JNSPDW
        End Get
        Set(ByVal value As String)
            _JNSPDW = value
        End Set
    End Property

    Public Property JNSPDWDZ() As String
        Get
            Return _JNSPDWDZ
        End Get
        Set(ByVal value As String)
            _JNSPDWDZ = value
        End Set
    End Property

    Public Property JNSPDWSWDJH() As String
        Get
            Return _JNSPDWSWDJH
        End Get
        Set(ByVal value As String)
            _JNSPDWSWDJH = value
        End Set
    End Property

    Public Property JNSPDWYB() As String
        Get
            Return _JNSPDWYB
        End Get
        Set(ByVal value As String)
            _JNSPDWYB = value
        End Set
    End Property

    Public Property JNSPDWLXDH() As String
        Get
            Return _JNSPDWLXDH
        End Get
        Set(ByVal value As String)
            _JNSPDWLXDH = value
        End Set
    End Property

    Public Property JWPQGSMC() As String
        Get
            Return _JWPQGSMC
        End Get
        Set(ByVal value As String)
            _JWPQGSMC = value
        End Set
    End Property

    Public Property JWPQGSMCYW() As String
        Get
            Return _JWPQGSMCYW
        End Get
        Set(ByVal value As String)
            _JWPQGSMCYW = value
        End Set
    End Property

    Public Property JWPQGSDZ() As String
        Get
            Return _JWPQGSDZ
        End Get
        Set(ByVal value As String)
            _JWPQGSDZ = value
        End Set
    End Property

    Public Property JWPQGSDZYW() As String
        Get
            Return _JWPQGSDZYW
        End Get
        Set(ByVal value As String)
            _JWPQGSDZYW = value
        End Set
    End Property

    Public Property JWZFD() As String
        Get
            Return _JWZFD
        End Get
        Set(ByVal value As String)
            _JWZFD = value
        End Set
    End Property

    Public Property JNZFD() As String
        Get
            Return _JNZFD
        End Get
        Set(ByVal value As String)
            _JNZFD = value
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

    Public Property SFDS() As String
        Get
            Return _SFDS
        End Get
        Set(ByVal value As String)
            _SFDS = value
        End Set
    End Property

    Public Property FDF() As String
        Get
            Return _FDF
        End Get
        Set(ByVal value As String)
            _FDF = value
        End Set
    End Property

    Public Property YJLJSFKYQ() As String
        Get
            Return _YJLJSFKYQ
        End Get
        Set(ByVal value As String)
            _YJLJSFKYQ = value
        End Set
    End Property

    ''' <summary>
    ''' Has no return type, so it returns Object holding _isDel. That field is a String set from
    ''' True, so it holds "True", and no member of this class assigns it afterwards.
    ''' </summary>
    Public Function isDel()
        Return _isDel
    End Function

#End Region

    ''' <summary>
    ''' Returns False only when a required column is empty. A bad name format or a duplicate ID key
    ''' adds a message and sets CommonData.hasErr but still returns True, so a caller has to read
    ''' hasErr and not the return value alone. pId is inserted into each message as the row number.
    ''' </summary>
    Public Function checkData(ByVal pId As String, ByRef pWjzzhm As Collection)
        '空行，直接跳过
        If ("".Equals(_ZWM) And "".Equals(_YWM) And "".Equals(_ZJHM)) Or (_ZWM Is Nothing And _YWM Is Nothing And _ZJHM Is Nothing) Then
            ' A row counts as blank when ZWM, YWM and ZJHM are all "" or all Nothing. A mix, such
            ' as ZWM "" with YWM Nothing, is not blank and goes on to the checks.
            Return True

        End If

        ’证照类型不可以为空，且其他项做必填检查
        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            ' This message is added without returning. An empty ZJLX also sets checkflg below, so
            ' such a row gets this message plus the generic required-column message.
            CommonData.errMsg.Add("【外籍人员信息子模板：第[" + pId + "]行人的证照类型不可以为空】")
            CommonData.hasErr = True
        End If
        ' checkflg gathers every required-column test into one message. XH, LXDH, GZDW, WJNSRBM,
        ' LDJYZHM, JNRZDWSWDJH, JNRZDWLXDH and the five JNSPDW columns are not tested and may be
        ' empty.
        Dim checkflg As Boolean = False
        If "".Equals(_ZWM) Or _ZWM Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_YWM) Or _YWM Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_ZJLX) Or _ZJLX Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_ZJHM) Or _ZJHM Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_CSRQ) Or _CSRQ Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_GJ) Or _GJ Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_XB) Or _XB Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_TXDZ) Or _TXDZ Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_YB) Or _YB Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_CSDZW) Or _CSDZW Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_CSDYW) Or _CSDYW Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_JWDZZW) Or _JWDZZW Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_JWDZYW) Or _JWDZYW Is Nothing Then
            checkflg = True
        End If

        If "".Equals(_ZY) Or _ZY Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_JNZW) Or _JNZW Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_JWZW) Or _JWZW Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_SFYRJ) Or _SFYRJ Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_RJSJ) Or _RJSJ Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_RZQX) Or _RZQX Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_YJZHSJ) Or _YJZHSJ Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_YJLJSJ) Or _YJLJSJ Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_JNRZDW) Or _JNRZDW Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_JNRZDWDZ) Or _JNRZDWDZ Is Nothing Then
            checkflg = True
        End If

        If "".Equals(_JNRZDWYB) Or _JNRZDWYB Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_JWPQGSMC) Or _JWPQGSMC Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_JWPQGSMCYW) Or _JWPQGSMCYW Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_JWPQGSDZ) Or _JWPQGSDZ Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_JWPQGSDZYW) Or _JWPQGSDZYW Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_JWZFD) Or _JWZFD Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_JNZFD) Or _JNZFD Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_SFGY) Or _SFGY Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_SFDS) Or _SFDS Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_FDF) Or _FDF Is Nothing Then
            checkflg = True
        End If
        If "".Equals(_YJLJSFKYQ) Or _YJLJSFKYQ Is Nothing Then
            checkflg = True
        End If
        If checkflg Then
            CommonData.errMsg.Add("【外籍人员信息子模板：第[" + pId + "]行土黄色列不能为空】")
            CommonData.hasErr = True
            ' Returning here skips the name and duplicate checks. A row with an empty required
            ' column is therefore never added to pWjzzhm and never increments CommonData.zgZjlen.
            Return False
        End If
        '中文名生成格式检查
        If Not CommonData.isChCharecter(_ZWM) Then
            ' A failed CommonData.isChCharecter test is recorded, but it does not stop the
            ' duplicate check below.
            CommonData.errMsg.Add("【外籍人员信息子模板：第[" + pId + "]行人的中文姓名必须是汉字】")
            CommonData.hasErr = True
        End If
        ’证件号码一列中，证照类型+证照号码是唯一的
        Dim zjhash As String = _ZJLX + _ZJHM
        ' The key is ZJLX and ZJHM joined with no separator: ZJLX "P" with ZJHM "E123" gives
        ' "PE123". Collection keys compare without regard to case, so a later row producing
        ' "pe123" is also reported as a duplicate.
        If pWjzzhm.Contains(zjhash) Then
            CommonData.errMsg.Add("【外籍人员信息子模板：第[" + pId + "]行证照号码存在重复】")
            CommonData.hasErr = True
        Else
            ' The first row with a key stores a small Collection holding ZJHM under "zjhm", keyed
            ' in pWjzzhm so that later rows sharing the key are caught. The same pWjzzhm has to be
            ' passed for every row, and any entries left from an earlier run also count as
            ' duplicates.
            Dim collectn As New Microsoft.VisualBasic.Collection
            collectn.Add(_ZJHM, "zjhm")

            pWjzzhm.Add(collectn, zjhash)

            ' CommonData.zgZjlen grows only for rows whose key was new. Duplicates and rows that
            ' failed the required-column test are not counted.
            CommonData.zgZjlen = CommonData.zgZjlen + 1

        End If


        Return True

    End Function

    '检查日期格式是否正确
    Private Function checkDateFormat(ByVal pStr As String)
        ' IsDate and CDate follow the current culture's date rules, so which strings pass depends
        ' on the machine's regional settings.
        If IsDate(pStr) Then
            ' Without a return type the result is Object. It is either the yyyy-MM-dd text, such
            ' as "2012-12-31" for "2012/12/31", or "" for anything IsDate rejects, and the setters
            ' only compare it against "".
            Return CDate(pStr).ToString("yyyy-MM-dd")
        End If

        Return ""

    End Function

    '个格基本信息保存到共通的参数变量中（外资人员信息的基本信息）
    Public Sub saveInfo()
        '空行跳过，同 checkData
        If ("".Equals(_ZWM) And "".Equals(_YWM) And "".Equals(_ZJHM)) Or (_ZWM Is Nothing And _YWM Is Nothing And _ZJHM Is Nothing) Then Exit Sub

        ’保存外籍人员信息基本信息
        Dim returnWjryinfo As Collection
        ' The list receives all 46 values in column order, so index n here matches column n of a
        ' line parsed by the constructor.
        Dim datalist As New ArrayList

        datalist.Add(_XH)
        datalist.Add(_ZWM)
        datalist.Add(_YWM)
        datalist.Add(_ZJLX)
        datalist.Add(_ZJHM)
        datalist.Add(_CSRQ)
        datalist.Add(_GJ)
        datalist.Add(_XB)
        datalist.Add(_TXDZ)
        datalist.Add(_LXDH)
        datalist.Add(_YB)
        datalist.Add(_GZDW)
        datalist.Add(_CSDZW)
        datalist.Add(_CSDYW)
        datalist.Add(_JWDZZW)
        datalist.Add(_JWDZYW)
        datalist.Add(_WJNSRBM)
        datalist.Add(_LDJYZHM)
        datalist.Add(_ZY)
        datalist.Add(_JNZW)
        datalist.Add(_JWZW)
        datalist.Add(_SFYRJ)
        datalist.Add(_RJSJ)
        datalist.Add(_RZQX)
        datalist.Add(_YJZHSJ)
        datalist.Add(_YJLJSJ)
        datalist.Add(_JNRZDW)
        datalist.Add(_JNRZDWDZ)
        datalist.Add(_JNRZDWSWDJH)
        datalist.Add(_JNRZDWYB)
        datalist.Add(_JNRZDWLXDH)
        datalist.Add(_JNSPDW)
        datalist.Add(_JNSPDWDZ)
        datalist.Add(_JNSPDWSWDJH)
        datalist.Add(_JNSPDWYB)
        datalist.Add(_JNSPDWLXDH)
        datalist.Add(_JWPQGSMC)
        datalist.Add(_JWPQGSMCYW)
        datalist.Add(_JWPQGSDZ)
        datalist.Add(_JWPQGSDZYW)
        datalist.Add(_JWZFD)
        datalist.Add(_JNZFD)
        datalist.Add(_SFGY)
        datalist.Add(_SFDS)
        datalist.Add(_FDF)
        datalist.Add(_YJLJSFKYQ)


        ' This key adds ZWM in front of the ZJLX+ZJHM key used by checkData, so two rows with the
        ' same ID but different ZWM are stored as separate entries. VB string + treats a Nothing
        ' field as "", so such a field simply drops out of the key.
        Dim hashstr As String = _ZWM + _ZJLX + _ZJHM

        '外籍人员信息基本数据删除
        If CommonData._statffWs.Contains(hashstr) Then
            ' Collection.Add throws on a key that already exists, so the old entry is removed
            ' first. As a result, the last saved row with a given key wins and moves to the end of
            ' the collection.
            CommonData._statffWs.Remove(hashstr)
        End If

        returnWjryinfo = New Collection

        '保存外籍人员信息基本数据
        returnWjryinfo.Add(datalist, "basicInfo")
        ' Each entry is a Collection that wraps the list under "basicInfo", not the list itself.
        CommonData._statffWs.Add(returnWjryinfo, hashstr)

    End Sub

    ''' <summary>
    ''' Every field, the last included, is followed by a tab, so the text always holds 46 tabs.
    ''' Nothing fields become empty text, and a tab inside any value would shift every later column
    ''' when the constructor parses the text again.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim str As New StringBuilder
        str.Append(_XH + vbTab)
        str.Append(_ZWM + vbTab)
        str.Append(_YWM + vbTab)
        str.Append(_ZJLX + vbTab)
        str.Append(_ZJHM + vbTab)
        str.Append(_CSRQ + vbTab)
        str.Append(_GJ + vbTab)
        str.Append(_XB + vbTab)
        str.Append(_TXDZ + vbTab)
        str.Append(_LXDH + vbTab)
        str.Append(_YB + vbTab)
        str.Append(_GZDW + vbTab)
        str.Append(_CSDZW + vbTab)
        str.Append(_CSDYW + vbTab)
        str.Append(_JWDZZW + vbTab)
        str.Append(_JWDZYW + vbTab)
        str.Append(_WJNSRBM + vbTab)
        str.Append(_LDJYZHM + vbTab)
        str.Append(_ZY + vbTab)
        str.Append(_JNZW + vbTab)
        str.Append(_JWZW + vbTab)
        str.Append(_SFYRJ + vbTab)
        str.Append(_RJSJ + vbTab)
        str.Append(_RZQX + vbTab)
        str.Append(_YJZHSJ + vbTab)
        str.Append(_YJLJSJ + vbTab)
        str.Append(_JNRZDW + vbTab)
        str.Append(_JNRZDWDZ + vbTab)
        str.Append(_JNRZDWSWDJH + vbTab)
        str.Append(_JNRZDWYB + vbTab)
        str.Append(_JNRZDWLXDH + vbTab)
        str.Append(_JNSPDW + vbTab)
        str.Append(_JNSPDWDZ + vbTab)
        str.Append(_JNSPDWSWDJH + vbTab)
        str.Append(_JNSPDWYB + vbTab)
        str.Append(_JNSPDWLXDH + vbTab)
        str.Append(_JWPQGSMC + vbTab)
        str.Append(_JWPQGSMCYW + vbTab)
        str.Append(_JWPQGSDZ + vbTab)
        str.Append(_JWPQGSDZYW + vbTab)
        str.Append(_JWZFD + vbTab)
        str.Append(_JNZFD + vbTab)
        str.Append(_SFGY + vbTab)
        str.Append(_SFDS + vbTab)
        str.Append(_FDF + vbTab)
        str.Append(_YJLJSFKYQ + vbTab)

        Return str.ToString()
    End Function

    ''' <summary>
    ''' Reads param's private fields directly, which is allowed within the same class, so no setter
    ''' check runs, and _isDel is left unchanged. A Nothing param throws NullReferenceException on
    ''' the first assignment.
    ''' </summary>
    Public Sub setAllValue(ByRef param As GsWjryInfo)
        _XH = param._XH
        _ZWM = param._ZWM
        _YWM = param._YWM
        _ZJLX = param._ZJLX
        _ZJHM = param._ZJHM
        _CSRQ = param._CSRQ
        _GJ = param._GJ
        _XB = param._XB
        _TXDZ = param._TXDZ
        _LXDH = param._LXDH
        _YB = param._YB
        _GZDW = param._GZDW
        _CSDZW = param._CSDZW
        _CSDYW = param._CSDYW
        _JWDZZW = param._JWDZZW
        _JWDZYW = param._JWDZYW
        _WJNSRBM = param._WJNSRBM
        _LDJYZHM = param._LDJYZHM
        _ZY = param._ZY
        _JNZW = param._JNZW
        _JWZW = param._JWZW
        _SFYRJ = param._SFYRJ
        _RJSJ = param._RJSJ
        _RZQX = param._RZQX
        _YJZHSJ = param._YJZHSJ
        _YJLJSJ = param._YJLJSJ
        _JNRZDW = param._JNRZDW
        _JNRZDWDZ = param._JNRZDWDZ
        _JNRZDWSWDJH = param._JNRZDWSWDJH
        _JNRZDWYB = param._JNRZDWYB
        _JNRZDWLXDH = param._JNRZDWLXDH
        _JNSPDW = param._JNSPDW
        _JNSPDWDZ = param._JNSPDWDZ
        _JNSPDWSWDJH = param._JNSPDWSWDJH
        _JNSPDWYB = param._JNSPDWYB
        _JNSPDWLXDH = param._JNSPDWLXDH
        _JWPQGSMC = param._JWPQGSMC
        _JWPQGSMCYW = param._JWPQGSMCYW
        _JWPQGSDZ = param._JWPQGSDZ
        _JWPQGSDZYW = param._JWPQGSDZYW
        _JWZFD = param._JWZFD
        _JNZFD = param._JNZFD
        _SFGY = param._SFGY
        _SFDS = param._SFDS
        _FDF = param._FDF
        _YJLJSFKYQ = param._YJLJSFKYQ
    End Sub

End Class
