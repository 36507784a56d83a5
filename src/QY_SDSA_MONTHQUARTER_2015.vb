Imports ADODB

''' <summary>
''' 企业所得税月（季）度预缴纳税申报表（A类，2015年版）, template SB_QYSDSYJNS_2015: sheet "月季度", column A
''' 行次 (lines 1-33), B 项目, C 本期金额, D 累计金额. Adds {"SB_QYSDSYJNS_2015", rows}, rows {行次, 本期, 累计}.
''' </summary>
Public Class QY_SDSA_MONTHQUARTER_2015
    Private Shared cn As Connection
    Private Const shtName As String = "月季度"

    Public Shared Sub openConn(ByVal filePath As String)
        cn = OpenFile.getConnection(filePath, True)
    End Sub

    Public Shared Sub getAll()
        Dim rows As New Collection
        Dim oRst As Recordset = QY_common.getSheetData(cn, shtName)
        Do While Not oRst.EOF
            Dim hc As Object = oRst.Fields(0).Value
            If Not IsDBNull(hc) AndAlso IsNumeric(hc) AndAlso Not rows.Contains(CStr(CInt(hc))) Then
                rows.Add(New String() {CStr(CInt(hc)), changeStr(oRst.Fields(2).Value), changeStr(oRst.Fields(3).Value)}, CStr(CInt(hc)))
            End If
            oRst.MoveNext()
        Loop
        oRst.Close()

        ' 11, 15 and 17 are never negative: the return fills 0 there.
        For c As Integer = 1 To 2
            Dim col As Integer = c
            Dim v = Function(line As Integer) Val(rows(CStr(line))(col))
            equalRlt(v(9), v(4) + v(5) - v(6) - v(7) - v(8), 9, c)
            equalRlt(v(11), Math.Max(0, v(9) * v(10)), 11, c)
            equalRlt(v(15), Math.Max(0, v(11) - v(12) - v(13) - v(14)), 15, c)
            equalRlt(v(17), Math.Max(0, v(15) - v(16)), 17, c)
            ' 上一纳税年度应纳税所得额 × 1/12 for a monthly period, × 1/4 for a quarter (validateSSSQ sets isMonth).
            If c = 1 Then equalRlt(v(20), v(19) * If(QY_data.isMonth, 1 / 12, 1 / 4), 20, c)
            equalRlt(v(22), v(20) * v(21), 22, c)
            equalRlt(v(24), v(22) - v(23), 24, c)
        Next

        Dim ar As New ArrayList
        ar.Add("SB_QYSDSYJNS_2015")
        ar.Add(rows)
        QY_data.cwbb.Add(ar)
    End Sub

    ''' <summary>
    ''' Blank, "—" and "*" count as 0 and thousands commas are dropped; anything still non-numeric
    ''' logs an error and becomes "0".
    ''' </summary>
    Private Shared Function changeStr(ByVal str As Object) As String
        Dim rstStr As String = "0"
        If Not IsDBNull(str) AndAlso str.ToString <> "—" AndAlso str.ToString <> "*" Then
            rstStr = str.ToString.Replace(",", "")
        End If
        If Not IsNumeric(rstStr) Then
            QY_data.errmsg.Add(shtName & ": 中存在非数字字符.")
            rstStr = "0"
        End If
        Return rstStr
    End Function

    ''' <summary>Column c: 1 本期金额, 2 累计金额. A tolerance just under one cent absorbs rounding.</summary>
    Private Shared Sub equalRlt(ByVal a As Double, ByVal b As Double, ByVal n As Integer, ByVal c As Integer)
        If Math.Abs(a - b) > 0.009 Then
            QY_data.errmsg.Add("企业所得税" & shtName & ": " & n & "行" & If(c = 1, "本期金额", "累计金额") & "计算错误")
        End If
    End Sub

    Public Shared Sub closeConn()
        cn.Close()
    End Sub
End Class
