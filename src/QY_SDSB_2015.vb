Imports ADODB

''' <summary>
''' Reads one enterprise income tax sheet through the shared connection and stores each line's
''' amount under its line code. It then cross-checks the line formulas and appends [table code, line
''' collection] to QY_data.cwbb. openConn must run before getAll, which needs cn and cTable, and
''' closeConn comes after.
''' </summary>
Public Class QY_SDSB_2015
    Private Shared cn As Connection
    Private Shared oRst As Recordset
    Private Shared sht As Collection
    Private Shared shtName As String
    Private Shared cTable As Collection
    Private Shared dblDiff As Object = 0.009
    ''' <summary>
    ''' Maps the two accepted sheet names to table codes: "年度" gives SB_QYFB15_ZBB and "月季度" gives
    ''' SB_HDZSQYSDS_2015. getAll looks up its sheet name in this map.
    ''' </summary>
    Public Shared Sub openConn(ByVal filePath As String)
        cn = OpenFile.getConnection(filePath, True)
        cTable = New Collection
        cTable.Add("SB_QYFB15_ZBB", "年度")
        cTable.Add("SB_HDZSQYSDS_2015", "月季度")
    End Sub
    Public Shared Sub getAll(ByVal sheetName As String)
        Dim jjycs As New ArrayList
        shtName = sheetName
        ' Only the keys "年度" and "月季度" exist in cTable, so any other sheet name makes
        ' Collection.Item throw before any row is read.
        Dim r As Object = cTable.Item(sheetName)
        ' jjycs starts as [table code]. The line collection is appended as its second element at
        ' the end of getAll.
        jjycs.Add(cTable.Item(sheetName))
        Dim oRst As Recordset
        Dim jzdm, fh As String
        oRst = QY_common.getSheetData(cn, sheetName)
        Dim nh As Integer = 2
        Dim tmpc As New Collection
        ' Visits recordset rows 2 to 31, one MoveNext per pass, so nh always names the sheet row
        ' of the current record.
        While nh < 32
            ' fh is reset on each pass, so a DBNull in column 5 never leaves the previous row's
            ' code behind.
            fh = ""
            If IsDBNull(oRst.Fields(5).Value) = False Then
                fh = oRst.Fields(5).Value
            End If
            ' From row 7 on, a numeric column 5 is the line code and becomes the key. A repeated
            ' code makes Collection.Add throw.
            If nh >= 7 And IsNumeric(fh) Then
                jzdm = fh
                ' Each entry is a [code, amount] pair, and the amount comes from column 6 after
                ' changeStr normalises it.
                tmpc.Add(New String() {jzdm, changeStr(oRst.Fields(6).Value)}, jzdm)
            End If
            ' Row 14 holds the reduction-reason dropdown, stored under code "22". A blank reason
            ' is an error only when that row's amount is not zero.
            If 14 = nh Then
                jzdm = "22"
                Dim tmpStr As Object = oRst.Fields(3).Value
                If IsDBNull(tmpStr) Then
                    If (0 <> changeStr(oRst.Fields(6).Value)) Then
                        QY_data.errmsg.Add("【" & r & "：第[" & jzdm & "]行,如果本期金额填写,那么" & Chr(34) & "减免原因" & Chr(34) & "必须选择】")
                        CommonData.hasErr = True
                    End If
                    tmpc.Add(New String() {jzdm, ""}, jzdm)
                Else
                    ' An unknown reason is still stored as its raw text after the error is logged.
                    If CommonData.cons.ExemptionReasons.Contains(tmpStr) Then
                        tmpStr = CommonData.cons.ExemptionReasons(tmpStr)
                    Else
                        QY_data.errmsg.Add("【" & r & "：第[8]行" & Chr(34) & "减免原因" & Chr(34) & "必须从下拉列表中选择】")
                        CommonData.hasErr = True
                    End If
                    tmpc.Add(New Object() {jzdm, tmpStr}, jzdm)
                End If
            End If
            ' Row 29 is a yes/no choice in column 3. Only the exact text "是" gives "Y"; DBNull or
            ' any other value gives "N".
            If 29 = nh Then
                jzdm = "23"
                Dim dm As String = "N"
                If "是".Equals(oRst.Fields(3).Value) Then
                    dm = "Y"
                End If
                tmpc.Add(New String() {jzdm, dm}, jzdm)
            End If
            If 30 = nh Then
                jzdm = "24"
                Dim tmpStr As Object = oRst.Fields(3).Value
                If IsDBNull(tmpStr) Then
                    QY_data.errmsg.Add("【" & r & "：第[" & jzdm & "]行," & Chr(34) & "行业" & Chr(34) & "必须选择】")
                    CommonData.hasErr = True
                    tmpc.Add(New String() {jzdm, ""}, jzdm)
                Else
                    If CommonData.cons.IndustryDetails.Contains(tmpStr) Then
                        tmpStr = CommonData.cons.IndustryDetails(tmpStr)
                    Else
                        QY_data.errmsg.Add("【" & r & "：第[" & jzdm & "]行" & Chr(34) & "行业" & Chr(34) & "必须从下拉列表中选择】")
                        CommonData.hasErr = True
                    End If
                    tmpc.Add(New Object() {jzdm, tmpStr}, jzdm)
                End If
                ' Row 30 yields two entries: the industry choice (code 24) and the amount in
                ' column 6 (code 25).
                jzdm = "25"
                tmpc.Add(New String() {jzdm, changeStr(oRst.Fields(6).Value)}, jzdm)
            End If
            ' Row 31 yields code 26 from the amount in column 3 and code 27 from the yes/no choice
            ' in column 6.
            If 31 = nh Then
                jzdm = "26"
                tmpc.Add(New String() {jzdm, changeStr(oRst.Fields(3).Value)}, jzdm)
                jzdm = "27"
                Dim dm As String = "N"
                If "是".Equals(oRst.Fields(6).Value) Then
                    dm = "Y"
                End If
                tmpc.Add(New String() {jzdm, dm}, jzdm)
            End If
            nh = nh + 1
            oRst.MoveNext()
        End While
        oRst.Close()
        ' sht is published only after the loop, because every check below reads line values back
        ' from it by code.
        sht = tmpc
        Dim a, b, c, d, e As Double
        a = Val(sht.Item("3")(1))
        b = Val(sht.Item("4")(1))
        c = b + Val(sht.Item("5")(1))
        d = c + Val(sht.Item("6")(1))
        e = d + Val(sht.Item("7")(1))
        equalRlt(a, e + Val(sht.Item("8")(1)), 3)

        Dim j, k, l As Double
        j = Val(sht.Item("9")(1))
        k = Val(sht.Item("1")(1))
        l = k - Val(sht.Item("2")(1))
        equalRlt(j, l - Val(sht.Item("3")(1)), 9)

        Dim m, n As Double
        m = Val(sht.Item("11")(1))
        n = Val(sht.Item("9")(1))
        equalRlt(m, n * Val(sht.Item("10")(1)), 11)

        Dim q, r2, u As Double
        q = Val(sht.Item("14")(1))
        r2 = Val(sht.Item("12")(1))
        u = r2 / (1 - Val(sht.Item("13")(1)))
        equalRlt(q, u * Val(sht.Item("13")(1)), 14)

        Dim x, y, u2 As Double
        If 0 <> Val(sht.Item("11")(1)) And 0 <> Val(sht.Item("14")(1)) Then
            QY_data.errmsg.add(shtName & ":按收入总额核定和按成本核定只能填写一个.")
        End If
        If Val(sht.Item("11")(1)) <> 0 Then
            x = Val(sht.Item("16")(1))
            y = Val(sht.Item("11")(1))
            equalRlt(x, y * Val(sht.Item("15")(1)), 16)
        Else
            x = Val(sht.Item("16")(1))
            u2 = Val(sht.Item("14")(1))
            equalRlt(x, u2 * Val(sht.Item("15")(1)), 16)
        End If
        Dim y1, z1, ka, ja As Double
        y1 = Val(sht.Item("20")(1))
        z1 = Val(sht.Item("16")(1))
        ka = Val(sht.Item("17")(1))
        ja = z1 - ka - y1
        If (Math.Abs(ja - Val(sht.Item("19")(1))) < 0.01) Or ((Val(sht.Item("16")(1)) - Val(sht.Item("17")(1)) - Val(sht.Item("19")(1))) < 0 And 0 = Val(sht.Item("11")(1))) Then
        Else
            QY_data.errmsg.add(shtName & ": 20行计算错误")
        End If
        jjycs.Add(tmpc)
        QY_data.cwbb.add(jjycs)
    End Sub
    ''' <summary>
    ''' Blank, "—" and "*" count as 0 and thousands commas are dropped. Anything still non-numeric
    ''' logs an error and becomes "0".
    ''' </summary>
    Public Shared Function changeStr(ByVal str As Object) As String
        Dim rstStr As String
        If IsDBNull(str) Then
            rstStr = "0"
        Else
            If str.ToString = "—" Or str.ToString = "*" Then
                rstStr = "0"
            Else
                rstStr = str.ToString().Replace(",", "")
            End If
        End If
        If Not IsNumeric(rstStr) Then
            QY_data.errmsg.add(shtName & ": 中存在非数字字符.")
            rstStr = "0"
        End If
        changeStr = rstStr
    End Function
    ''' <summary>
    ''' Returns the text of a cell, or "空值" when the cell is DBNull.
    ''' </summary>
    Public Shared Function checkStr(ByVal str As Object) As String
        Dim rstStr As String
        If IsDBNull(str) Then
            rstStr = "空值"
        Else
            rstStr = str.ToString
        End If
        checkStr = rstStr
    End Function
    ''' <summary>
    ''' A mismatch only adds a message to QY_data.errmsg; CommonData.hasErr is not set.
    ''' </summary>
    Public Shared Sub equalRlt(ByVal a As Double, ByVal b As Double, ByVal n As Integer)
        ' A tolerance just under one cent absorbs rounding in the filed amounts.
        If Math.Abs(a - b) > 0.009 Then
            QY_data.errmsg.add("企业所得税" & shtName & ": " & n & "行值计算错误")
        End If
    End Sub
    Public Shared Sub closeConn()
        cn.Close()
        ' cTable is emptied here, so getAll fails on its sheet lookup until openConn runs again.
        cTable = New Collection
    End Sub
End Class
