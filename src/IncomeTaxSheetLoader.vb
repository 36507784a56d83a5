Imports System.Data.OleDb
Imports System.Windows.Forms.Control

Public Class IncomeTaxSheetLoader
    Private Shared cn As ADODB.Connection '数据库连接
    Private Shared oRst As ADODB.Recordset
    Private Shared lArray As Array
    Private Shared shtName As String
    Private Shared dblDiff = 0.01
    Private Shared cTable = New Collection
    Public Sub New()

    End Sub
    Public Shared Sub openConn(ByVal filePath As String)
        cn = OpenFile.getConnection(filePath, True)
    End Sub

    '自动计算相等关系
    Public Shared Sub getAll()
        Dim ar As ArrayList = New ArrayList
        ar.Add("SB_CXSBB_2015_FB4")
        Dim allar As Collection = getYhsxx()
        If allar Is Nothing Then
            Exit Sub
        End If
        ar.Add(allar)
        ' The queued entry is the form code followed by a collection keyed by line number, whose
        ' items are [line, value] lists.
        QY_data.cwbb.add(ar)
    End Sub
    Private Shared Function getYhsxx()
        shtName = "非从事房地产开发"
        '不存在打地洞格式,所以不要打开WORKSHEET
        Dim rs As ADODB.Recordset = QY_common.getSheetData(cn, shtName)
        Dim I As Integer = 2

        Dim ar As ArrayList
        Dim line As String
        Dim oSheet As Collection = New Collection
        Dim isErr As Boolean = False


        Do While Not (rs.EOF Or I > 29)
            If IsDBNull(rs.Fields(3).Value) Then
                Exit Do
            End If
            If I >= 3 And Not IsDBNull(rs.Fields(3).Value) Then
                ar = New ArrayList
                ' The first row is skipped, so the third row read (I=4) is stored as line "2".
                line = CStr(I - 2)
                ar.Add(line)
                ar.Add(changeStr(rs.Fields(4).Value))
                ' Index 1 holds the normalized value, which is why the checks below read (1).
                oSheet.Add(ar, line)
            End If
            I = I + 1
            rs.MoveNext()
        Loop
        rs.Close()

        ' Every key looked up below, up to "25", must have been stored, or the collection lookup
        ' fails.
        equalRlt(Val(oSheet("1")(1)), Val(oSheet("2")(1)) + Val(oSheet("3")(1)) + Val(oSheet("4")(1)), 1, 1)
        If Val(oSheet("6")(1)) > 0 And Val(oSheet("11")(1)) > 0 Then
            QY_data.errmsg.add(shtName & "申报表中【提供评估价格】和【提供购房发票】只可以录一个.")
        ElseIf Val(oSheet("11")(1)) > 0 Then
            equalRlt(Val(oSheet("5")(1)), Val(oSheet("11")(1)) + Val(oSheet("12")(1)) + Val(oSheet("14")(1)) + Val(oSheet("15")(1)), 5, 1)
        Else
            equalRlt(Val(oSheet("5")(1)), Val(oSheet("6")(1)) + Val(oSheet("7")(1)) + Val(oSheet("10")(1)) + Val(oSheet("15")(1)), 5, 1)
        End If

        equalRlt(Val(oSheet("7")(1)), Val(oSheet("8")(1)) * Val(oSheet("9")(1)), 7, 1)

        ' 12 = 11 × 5% × 13, e.g. 200000 × 0.05 × 3 = 30000.
        equalRlt(Val(oSheet("12")(1)), Val(oSheet("11")(1)) * 0.05 * Val(oSheet("13")(1)), 12, 1)

        equalRlt(Val(oSheet("15")(1)), Val(oSheet("16")(1)) + Val(oSheet("17")(1)) + Val(oSheet("18")(1)) + Val(oSheet("19")(1)), 15, 1)

        '21=1-5
        equalRlt(Val(oSheet("21")(1)), Val(oSheet("1")(1)) - Val(oSheet("5")(1)), 21, 1)

        '22=21/5
        equalRlt(Val(oSheet("22")(1)), Val(oSheet("21")(1)) / Val(oSheet("5")(1)), 22, 1)

        '25=21*23-5*24
        equalRlt(Val(oSheet("25")(1)), Val(oSheet("21")(1)) * Val(oSheet("23")(1)) - Val(oSheet("5")(1)) * Val(oSheet("24")(1)), 25, 1)

        Return oSheet
    End Function
    Public Shared Function changeStr(ByVal str) As String
        If IsDBNull(str) Then
            Return "0"
        End If
        If str.ToString = "—" Or str.ToString = "*" Then
            Return "0"
        End If

        Dim ssr As String
        ' "12.5%" becomes "0.125"; commas are only stripped when there is no percent sign.
        If str.ToString.IndexOf("%") > 0 Then
            ssr = str.ToString.Replace("%", "")
            ssr = Convert.ToString((Val(ssr)) / 100)
        Else
            ssr = str.ToString.Replace(",", "")
        End If
        If Not IsNumeric(ssr) Then
            QY_data.errmsg.add(shtName & ": 中存在非数字字符.")
            ' A non-numeric entry counts as 0 so the later checks still run.
            ssr = "0"
        End If
        Return ssr
    End Function

    '相同类型相加的测试
    Public Shared Sub equalRlt(ByRef ar As ArrayList, ByVal equa As String, ByVal n As Integer)
        Dim rltColm As Integer
        ' The number before "=" in equa is the result column used in the message; a True result
        ' from QY_common.calc counts as a failure.
        rltColm = CInt(equa.Substring(0, equa.IndexOf("=")))
        Dim valArray As System.Array
        valArray = ar.ToArray
        If QY_common.calc(valArray, equa) Then
            QY_data.errmsg.add(shtName & ": " & n & "行" & rltColm & "列计算错误.")
        End If
    End Sub

    ''' <summary>
    ''' line and colm only feed the message.
    ''' </summary>
    Public Shared Sub equalRlt(ByRef a As Double, ByVal b As Double, ByVal line As Integer, ByVal colm As Integer)

        ' Differences up to 0.01 pass, allowing for cent rounding.
        If Math.Abs(a - b) > 0.01 Then
            QY_data.errmsg.add(shtName & ": " & line & "行" & colm & "列计算错误")
        End If
    End Sub

    '关闭连接
    Public Shared Sub closeConn()
        ' cn is set only by openConn, so openConn must run first.
        cn.Close()
        '缓存清空
        cTable = New Collection
    End Sub
End Class
