''' <summary>
''' Checks one sheet of an enterprise income tax return, read through an ADO connection, by
''' comparing derived rows against arithmetic on other rows and adding any mismatch to
''' QY_data.errmsg. openConn must run first, because it opens the connection and maps each sheet
''' name to its table code. getAll reads the rows into the shared sht collection, runs the checks
''' and appends the table code and sht to QY_data.cwbb. closeConn then closes the connection and
''' clears the map.
''' </summary>
Public Class EnterpriseIncomeTaxReporter
    Private Shared cn As ADODB.Connection, oRst As ADODB.Recordset
    Private Shared sht As Collection, shtName As String
    Private Shared cTable As Collection
    Private Shared dblDiff = 0.01
    Public Shared Sub openConn(ByVal filePath As String)
        cn = OpenFile.getConnection(filePath, True)
        cTable = New Collection
        ' Keys are sheet names, and getAll looks them up by the name passed in; a name not added
        ' here makes the Collection lookup fail.
        cTable.Add("SB_QYFB12_ZBB", "年度")
        cTable.Add("SB_HDZSQYSDS_2012", "月季度")
    End Sub

    Public Shared Sub getAll(ByVal sheetName As String)
        Dim rowIndex As Integer, rowKey As String, lastRow As Integer
        Dim lst As New ArrayList
        shtName = sheetName
        Dim str As Object = cTable(sheetName)
        lst.Add(cTable(sheetName))
        oRst = QY_common.getSheetData(cn, sheetName)

        rowIndex = 2 : sht = New Collection : lastRow = 21
        ' The quarterly table has one row more, because its shortfall sits on row 14 instead of
        ' row 13.
        If "SB_HDZSQYSDS_2012".Equals(str) Then lastRow = 22
        Dim row As String
        Do While rowIndex <= lastRow
            row = ""
            If Not IsDBNull(oRst.Fields(3).Value) Then row = oRst.Fields(3).Value
            ' Only records from the fifth on whose column 3 is numeric are kept, keyed by that row
            ' number and holding the cleaned column 4 value.
            If rowIndex >= 5 And IsNumeric(oRst.Fields(3).Value) Then
                rowKey = (oRst.Fields(3).Value).ToString : sht.Add(New String() {rowKey, changeStr(oRst.Fields(4).Value)}, rowKey)
            End If
            rowIndex = rowIndex + 1 : oRst.MoveNext()
        Loop : oRst.Close()

        equalRlt(Val(sht.Item("4")(1)), Val(sht.Item("1")(1)) - Val(sht.Item("2")(1)) - Val(sht.Item("3")(1)), 4)
        equalRlt(Val(sht.Item("6")(1)), Val(sht.Item("4")(1)) * Val(sht.Item("5")(1)), 6)
        ' Row 9 grosses row 7 up by the rate in row 8, so with row 7 = 900 and row 8 = 0.1, the
        ' check is 900 / 0.9 * 0.1 = 100.
        equalRlt(Val(sht.Item("9")(1)), Val(sht.Item("7")(1)) / (1 - Val(sht.Item("8")(1))) * Val(sht.Item("8")(1)), 9)
        If "SB_QYFB12_ZBB".Equals(str) Then
            If Val(sht.Item("11")(1)) > Val(sht.Item("12")(1)) Then
                equalRlt(Val(sht.Item("13")(1)), Val(sht.Item("11")(1)) - Val(sht.Item("12")(1)), 13)
            Else
                equalRlt(Val(sht.Item("13")(1)), 0, 13)
            End If
        Else
            ' Row 14 is row 11 less rows 12 and 13, floored at 0; for example, 500, 200 and 100
            ' give 200.
            If Val(sht.Item("11")(1)) > Val(sht.Item("12")(1)) + Val(sht.Item("13")(1)) Then
                equalRlt(Val(sht.Item("14")(1)), Val(sht.Item("11")(1)) - Val(sht.Item("12")(1)) - Val(sht.Item("13")(1)), 14)
            Else
                equalRlt(Val(sht.Item("14")(1)), 0, 14)
            End If
        End If

        If (0 <> Val(sht.Item("6")(1))) And (0 <> Val(sht.Item("9")(1))) Then
            QY_data.errmsg.add(shtName & ":按收入总额核定和按成本核定只能填写一个.")
        End If

        ' A zero in row 6 means the cost-based row 9 is the base that row 10 multiplies.
        If 0 = Val(sht.Item("6")(1)) Then
            equalRlt(Val(sht.Item("11")(1)), Val(sht.Item("9")(1)) * Val(sht.Item("10")(1)), 11)
        Else
            equalRlt(Val(sht.Item("11")(1)), Val(sht.Item("6")(1)) * Val(sht.Item("10")(1)), 11)
        End If
        lst.Add(sht) : QY_data.cwbb.add(lst)
    End Sub
    Public Shared Function changeStr(ByVal str) As String
        ' Null, "—" and "*" become "0", and commas are stripped, so "1,234.5" becomes "1234.5".
        If IsDBNull(str) Then changeStr = "0" Else If (str.ToString = "—") Or (str.ToString = "*") Then changeStr = "0" Else changeStr = str.ToString.Replace(",", "")
        If Not IsNumeric(changeStr) Then QY_data.errmsg.add(shtName & ": 中存在非数字字符.") : changeStr = "0"
    End Function
    Public Shared Function checkStr(ByVal str) As String
        If IsDBNull(str) Then checkStr = "空值" Else checkStr = str.ToString
    End Function

    Public Shared Sub equalRlt(ByVal a#, ByVal b#, ByVal n As Integer)
        ' A difference above 0.01 in either direction is reported with its row number n.
        If Math.Abs(a - b) > 0.01 Then QY_data.errmsg.add("企业所得税" & shtName & ": " & n & "行值计算错误")
    End Sub
    Public Shared Sub closeConn()
        cn.Close() : cTable = New Collection
    End Sub
End Class
