' Holds one row of a stock option exercise income table as strings, checks it against shared
' CommonData lookups, and writes it into the staff's nested collections. Rows arrive either
' through the array constructor or through the property setters, which reject values that
' CommonData checks refuse and format numbers to fixed decimals. checkData should run before
' saveInfo, because it flags a staff whose income collection already holds a "0112" entry, which
' saveInfo itself creates. saveInfo and saveReportsInfo both find the staff by the concatenation
' of _XM, _ZJLX and _ZJHM.
Imports System.Text
Public Class StockOptionExerciseIncome

	''' <summary>
	''' The ten fields hold the row as text in one column order, and the array constructor,
	''' ToString, saveInfo and setAllValue all follow that same order.
	''' </summary>
	Private _XM As String
	Private _ZJLX As String
	Private _ZJHM As String
	Private _XQSR As String

    Private _GDYFS As String
	Private _YNSSDE As String
	Private _SL As String
	Private _SSKCS As String
	Private _YKJSE As String
    Private _SJKJSE As String

    Private _isDel As String = True
    ''' <summary>
    ''' Table label spliced into every error message that checkData adds.
    ''' </summary>
    Dim tabNm As String = "股票期权行权收入表"


    Public Sub New()

    End Sub
    ''' <summary>
    ''' Index 0 of param is skipped, so the array needs at least 11 elements, and values are stored
    ''' as given, without the setter checks or formatting. A ToString result split on vbTab fits
    ''' here: "0112" lands at index 0 and the ten fields at indexes 1 to 10.
    ''' </summary>
    Public Sub New(param As String())
        Me._XM = param(1)
        Me._ZJLX = param(2)
        Me._ZJHM = param(3)
        Me._XQSR = param(4)
        Me._GDYFS = param(5)
        Me._YNSSDE = param(6)
        Me._SL = param(7)
        Me._SSKCS = param(8)
        Me._YKJSE = param(9)
        Me._SJKJSE = param(10)

    End Sub

    Public Property Name() As String
        Get
            Return Me._XM
        End Get
        Set(ByVal value As String)
            Me._XM = value
        End Set
    End Property

    Public Property IdType() As String
        Get
            Return Me._ZJLX
        End Get
        Set(ByVal value As String)
            Me._ZJLX = value
        End Set
    End Property

    Public Property IdNumber() As String
        Get
            Return Me._ZJHM
        End Get
        Set(ByVal value As String)
            Me._ZJHM = value
            ' The check reads the current _XM and _ZJLX, so Name and IdType must be set before
            ' IdNumber, or a message box reports them as empty.
            chkRyHm()
        End Set
    End Property

    Public Property ExerciseIncome() As String
        Get
            Return Me._XQSR
        End Get
        Set(ByVal value As String)
            ' When CommonData.chkPosNum returns an empty string the value is dropped and the old
            ' field stays; otherwise it is stored with two decimals, so "1234.5" becomes
            ' "1234.50".
            If "".Equals(CommonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            Me._XQSR = value
        End Set
    End Property

	Public Property GrantDiscount() As String
		Get
			Return Me._GDYFS
		End Get
		Set(ByVal value As String)
			' Checked with chkPosInteger rather than chkPosNum, yet still stored with two
			' decimals, so "3" becomes "3.00".
			If "".Equals(CommonData.chkPosInteger(value)) Then
				Return
			End If
			value = Format(Val(value), "0.00")
			Me._GDYFS = value
		End Set
	End Property

	Public Property YNSSDE() As String
		Get
			Return Me._YNSSDE
		End Get
		Set(ByVal value As String)
			If "".Equals(CommonData.chkPosNum(value)) Then
				Return
			End If
			value = Format(Val(value), "0.00")
			Me._YNSSDE = value
		End Set
	End Property

	Public Property ShareCount() As String
		Get
			Return Me._SL
		End Get
		Set(ByVal value As String)
			If "".Equals(CommonData.chkPosNum(value)) Then
				Return
			End If
            ' Keeps at least one and at most seven decimals: "100" becomes "100.0" and "2.125"
            ' stays "2.125".
            value = Format(Val(value), "0.0######")
            Me._SL = value
		End Set
	End Property

	Public Property DeductibleAmount() As String
		Get
			Return Me._SSKCS
		End Get
		Set(ByVal value As String)
			If "".Equals(CommonData.chkPosNum(value)) Then
				Return
			End If
			value = Format(Val(value), "0.00")
			Me._SSKCS = value
		End Set
	End Property


    Public Property TaxWithheld() As String
        Get
            Return Me._YKJSE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            Me._YKJSE = value
        End Set
    End Property

    Public Property TaxPaid() As String
        Get
            Return Me._SJKJSE
        End Get
        Set(ByVal value As String)
            If "".Equals(CommonData.chkPosNum(value)) Then
                Return
            End If
            value = Format(Val(value), "0.00")
            Me._SJKJSE = value
        End Set
    End Property

    Public Function isDel()
		Return Me._isDel
	End Function

	''' <summary>
	''' Only shows message boxes and changes no state, so the IdNumber setter keeps the number even
	''' when the person is unknown. The key is the plain concatenation of _XM, _ZJLX and _ZJHM, the
	''' same key the save methods use.
	''' </summary>
	Private Sub chkRyHm()
		If "".Equals(Me._XM) Or Me._XM Is Nothing Then
			MsgBox("姓名不可以为空!")
			Return
		ElseIf "".Equals(Me._ZJLX) Or Me._ZJLX Is Nothing Then
			MsgBox("身份证类型不可以为空!")
			Return
		End If


		Dim staffKey As String = Me._XM & Me._ZJLX & Me._ZJHM
        If Not CommonData._staffs.Contains(staffKey) Then
            '员工在员工基本信息表中不存在
            MsgBox("人员在员工基础信息表中不存在,请确认!")
            Return
        End If
	End Sub

    ''' <summary>
    ''' pId is the row label used in messages, and pSfzhm gathers the _ZJLX &amp; _ZJHM keys seen so
    ''' far across rows. Most failures add a message, set CommonData.hasErr and keep checking, so
    ''' one row can report several problems.
    ''' </summary>
    Public Function checkData(pId As String, ByRef pSfzhm As Collection)
        '验证通过标志
        Dim blnf As Boolean = True
        '验证是否为空白行，如果是就不再验证了
        If "".Equals(Me._XM) And "".Equals(IdNumber) Or Me._XM Is Nothing And IdNumber Is Nothing Then
            Return True
        End If


        If "".Equals(Me._XM) Or Me._XM Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的姓名不可以为空】")
            CommonData.hasErr = True
            blnf = False
        End If

        If "".Equals(Me._ZJLX) Or Me._ZJLX Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的身份证类型不可以为空】")
            CommonData.hasErr = True
            blnf = False
        End If


        If "".Equals(Me._ZJHM) Or Me._ZJHM Is Nothing Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行人的身份证件号码不可以为空】")
            CommonData.hasErr = True
            blnf = False
        End If

        Dim sfzhm1 As String = Me._ZJLX & Me._ZJHM

        ' The key is registered before the staff lookup, so even a row that later fails still
        ' blocks the same type and number in later rows.
        If pSfzhm.Contains(sfzhm1) Then
            CommonData.errMsg.Add("【" & tabNm & "模板：第[" & pId & "]行证照号码存在重复】")
            CommonData.hasErr = True
            blnf = False
        Else
            Dim _sfzhmClt As New Collection
            _sfzhmClt.Add(Me._ZJHM, "zjhm")
            '身份证件类型#身份证件号码
            pSfzhm.Add(_sfzhmClt, sfzhm1)
        End If

        ' srMxLst and srZjlen count distinct type-and-number keys, and this runs whether or not
        ' the earlier checks passed.
        If CommonData.srMxLst.Contains(sfzhm1) Then
        Else
            CommonData.srMxLst.Add(sfzhm1, sfzhm1)
            CommonData.srZjlen = CommonData.srZjlen + 1
        End If

        Dim staffKey As String = Me._XM & Me._ZJLX & Me._ZJHM
        If CommonData._staffs.Contains(staffKey) Then
        Else
            ' An unknown staff ends the check at once with False, and the message depends on
            ' whether the key is in _statffWs.
            If CommonData._statffWs.Contains(staffKey) Then
                CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，只能填写非外籍人员相关信息】")
                CommonData.hasErr = True
                Return False
            Else
                CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & Me._ZJHM & "，姓名为" & Me._XM & "的人员在员工信息表中不存在】")
                CommonData.hasErr = True
                Return False
            End If
        End If

        Dim pp As Object = CommonData._staffs(staffKey)

        Dim _staffCol As New Collection
        If pp.Contains("income") Then
            _staffCol = pp("income")
        End If

        ' A "0112" entry under the staff's income means another row or an earlier saveInfo already
        ' filled it.
        If _staffCol.Contains("0112") Then
            CommonData.errMsg.Add("【" & tabNm & "模板第[" & pId & "]行，证照号码为" & Me._ZJHM & "，姓名为" & Me._XM & "的人员存在重复!")
            CommonData.hasErr = True
            blnf = False
        End If

        Return blnf
    End Function

	Public Sub saveInfo()
        ' The first ten items are unkeyed in field order, at positions 1 to 10, followed by keyed
        ' items; the zero strings are fixed placeholders for columns this table does not fill.
        Dim newPerss As New Collection
        '当前人员信息
        newPerss.Add(Me._XM)
        newPerss.Add(Me._ZJLX)
        newPerss.Add(Me._ZJHM)
        newPerss.Add(Me._XQSR)
        newPerss.Add(Me._GDYFS)

        newPerss.Add(Me._YNSSDE)
        newPerss.Add(Me._SL)
        newPerss.Add(Me._SSKCS)
        newPerss.Add(Me._YKJSE)
        newPerss.Add(Me._SJKJSE)

        newPerss.Add(Me._XQSR, "SRE")
        newPerss.Add("0.00", "MSSRE")
        newPerss.Add("0.0", "YXKCSF")
        newPerss.Add("0.00", "FYKCBZ")
        newPerss.Add("0.00", "ZYKCJZE")

        newPerss.Add(Me._YNSSDE, "YNSSDE")
        newPerss.Add(Me._SL, "SL")
        newPerss.Add(Me.DeductibleAmount, "SSKCS")
        newPerss.Add(Me._YKJSE, "YKJSE")
        newPerss.Add("0.00", "PZJMSE")
        newPerss.Add(Me._SJKJSE, "SJKJSE")
        newPerss.Add("10", "bbz")

        Dim zjName As String = Me._XM & Me._ZJLX & Me._ZJHM
        Dim staff As New Collection
        ' When the key is missing, staff stays a new local Collection not held in _staffs, so the
        ' data written below is not kept anywhere.
        If CommonData._staffs.Contains(zjName) Then
            staff = CommonData._staffs(zjName)
        End If
        Dim incomedata As New Collection
        If staff.Contains("income") Then
            incomedata = staff("income")
        Else
            staff.Add(incomedata, "income")
        End If
        ' Removing first lets a resave replace the staff's "0112" entry, since Collection.Add
        ' raises an error on a duplicate key.
        If incomedata.Contains("0112") Then
            incomedata.Remove("0112")
        End If
        incomedata.Add(newPerss, "0112")

    End Sub


    Public Sub saveReportsInfo(pSssqq As String, pSssqz As String)
        ' Twenty positional values in fixed order: identity, three constant codes, the period
        ' bounds pSssqq and pSssqz, then the amounts with placeholder zeros and a trailing empty
        ' string.
        Dim earh As ArrayList = New ArrayList()
        earh.Add(Me._XM)
        earh.Add(Me._ZJLX)
        earh.Add(Me._ZJHM)
        earh.Add("156")
        earh.Add("0100")
        earh.Add("0112")
        earh.Add(pSssqq)
        earh.Add(pSssqz)
        earh.Add(Me._XQSR)
        earh.Add("0.00")
        earh.Add("0.0")
        earh.Add("0.00")
        earh.Add("0.00")
        earh.Add(Me._YNSSDE)
        earh.Add(Me._SL)
        earh.Add(Me.DeductibleAmount)
        earh.Add(Me._YKJSE)
        earh.Add("0.00")
        earh.Add(Me._SJKJSE)
        earh.Add("")

        Dim zjName As String = Me._XM & Me._ZJLX & Me._ZJHM
        Dim staff As New Collection
        If CommonData._staffs.Contains(zjName) Then
            staff = CommonData._staffs(zjName)
        End If
        Dim earnings As New Collection
        If staff.Contains("report") Then
            earnings = staff("report")
        End If

        ' A line already under this key is replaced.
        Dim earKey As String = "0112-0100"
        ' Only in the empty case is the collection attached to staff under "report"; a non-empty
        ' one was taken from staff and is already reachable.
        If earnings.Count > 0 Then
            If earnings.Contains(earKey) Then earnings.Remove(earKey)
            earnings.Add(earh, earKey)
        Else
            earnings.Add(earh, earKey)
            staff.Add(earnings, "report")
        End If

    End Sub

	Public Overrides Function ToString() As String
		' Each of the eleven values ends with a tab, the last one included, so splitting the
		' result on vbTab gives twelve parts with an empty last one.
		Dim sb As StringBuilder = New StringBuilder
		sb.Append("0112" & vbTab)
		sb.Append(Me._XM & vbTab)
		sb.Append(Me._ZJLX & vbTab)
		sb.Append(Me._ZJHM & vbTab)
        sb.Append(Me._XQSR & vbTab)

        sb.Append(Me._GDYFS & vbTab)
        sb.Append(Me._YNSSDE & vbTab)
		sb.Append(Me._SL & vbTab)
		sb.Append(Me._SSKCS & vbTab)
        sb.Append(Me._YKJSE & vbTab)
        sb.Append(Me._SJKJSE & vbTab)
        Return sb.ToString()
	End Function

	''' <summary>
	''' Copies the ten fields directly, skipping setter validation, formatting and chkRyHm; _isDel
	''' is not copied.
	''' </summary>
	Public Sub setAllValue(ByRef param As StockOptionExerciseIncome)
        Me._XM = param._XM
        Me._ZJLX = param._ZJLX
        Me._ZJHM = param._ZJHM
		Me._XQSR = param._XQSR
		Me._GDYFS = param._GDYFS
		Me._YNSSDE = param._YNSSDE
		Me._SL = param._SL
		Me._SSKCS = param._SSKCS
        Me._YKJSE = param._YKJSE
        Me._SJKJSE = param._SJKJSE
    End Sub
End Class
