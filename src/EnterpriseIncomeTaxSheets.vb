''' <summary>
''' Reads one corporate income tax sheet, either the annual or the monthly/quarterly one, through an
''' ADODB connection and checks that its line values agree with each other. openConn must run first:
''' it opens the connection and maps each sheet name to its table name. getAll then collects the
''' line values, checks them with equalRlt and adds the result to QY_data.cwbb. Any failed check
''' adds a message to QY_data.errmsg. closeConn ends the session.
''' </summary>
Public Class EnterpriseIncomeTaxSheets


    Private Shared cn As ADODB.Connection
    Private Shared oRst As ADODB.Recordset
    ' col，value
    Private Shared sht As Collection
    Private Shared shtName As String
    ' sht_name,table_name
    Private Shared cTable As Collection
    Private Shared dblDiff = 0.01

    ''' <summary>
    ''' cTable is keyed by sheet name, so only these two names are accepted by getAll.
    ''' </summary>
    Public Shared Sub openConn(ByVal filePath As String)
        cn = OpenFile.getConnection(filePath, True)
        cTable = New Collection
        cTable.Add("SB_QYFB12_ZBB", "年度")
        cTable.Add("SB_HDZSQYSDS_2012", "月季度")
    End Sub

    Public Shared Sub getAll(ByVal sheetName As String)
        Dim aList As System.Collections.ArrayList = New System.Collections.ArrayList
        Dim lineStr As String
        Dim col As Integer
        shtName = sheetName

        ' sheetName must be "年度" or "月季度", or Item throws.
        Dim tbname = cTable.Item(sheetName)
        aList.Add(cTable.Item(sheetName))
        oRst = QY_common.getSheetData(cn, sheetName)
        col = 2
        Dim cReturn = New Collection
        ' The counter starts at 2, so 20 rows are read for the annual table and 21 for the
        ' monthly/quarterly one.
        Dim mxCol = 21
        If "SB_HDZSQYSDS_2012".Equals(tbname) Then
            mxCol = 22
        End If

        ' Only rows from the fifth onward whose column 3 is numeric are kept, keyed by that line
        ' number. A repeated line number makes Collection.Add throw.
        While col <= mxCol
            Dim cellValue As String = ""
            If Not IsDBNull(oRst.Fields(3).Value) Then
                cellValue = oRst.Fields(3).Value
            End If
            If (col >= 5) And IsNumeric(oRst.Fields(3).Value) Then
                lineStr = CType(oRst.Fields(3).Value, String).ToString
                ' Each entry is a two-element array {line number, cleaned value}, which is why the
                ' checks below read index 1.
                cReturn.Add(New String() {lineStr, changeStr(oRst.Fields(4).Value)}, lineStr) '  增加一行
            End If
            col = col + 1
            oRst.MoveNext()
        End While
        oRst.Close()
        '====后续计算校验

        sht = cReturn
        ' The string keys must exist, or the lookup throws, so every checked line has to be on the
        ' sheet.
        equalRlt(Val(cReturn("4")(1)), Val(cReturn("1")(1)) - Val(cReturn("2")(1)) - Val(cReturn("3")(1)), 4)
        equalRlt(Val(cReturn("6")(1)), Val(cReturn("4")(1)) * Val(cReturn("5")(1)), 6)
        equalRlt(Val(cReturn("9")(1)), (Val(cReturn("7")(1)) / (1 - Val(cReturn("8")(1)))) * Val(cReturn("8")(1)), 9)

        If "SB_QYFB12_ZBB".Equals(tbname) Then
            If Val(cReturn("11")(1)) > Val(cReturn("12")(1)) Then
                equalRlt(Val(cReturn("13")(1)), Val(cReturn("11")(1)) - Val(cReturn("12")(1)), 13)
            Else
                equalRlt(Val(cReturn("13")(1)), 0, 13)
            End If
        Else
            If Val(cReturn("11")(1)) > Val(cReturn("12")(1)) + Val(cReturn("13")(1)) Then
                equalRlt(Val(cReturn("14")(1)), Val(cReturn("11")(1)) - Val(cReturn("12")(1)) - Val(cReturn("13")(1)), 14)
            Else
                equalRlt(Val(cReturn("14")(1)), 0, 14)
            End If

        End If


        If (Not (0 = Val(cReturn("6")(1)))) And (Not (0 = Val(cReturn("9")(1)))) Then
            QY_data.errmsg.add(shtName & ":按收入总额核定和按成本核定只能填写一个.")
        End If

        If 0 = Val(cReturn("6")(1)) Then
            equalRlt(Val(cReturn("11")(1)), Val(cReturn("9")(1)) * Val(cReturn("10")(1)), 11)
        Else
            equalRlt(Val(cReturn("11")(1)), Val(cReturn("6")(1)) * Val(cReturn("10")(1)), 11)
        End If

        ' The list holds the table name first, then the collection of line values.
        aList.Add(cReturn)
        QY_data.cwbb.add(aList)
    End Sub


    '校验数据
    Public Shared Function changeStr(ByVal str As Object) As String
        ' Blanks, dashes and asterisks become "0", so the Val calls in getAll always get a number.
        ' Text that is not numeric is reported and also replaced by "0".
        Dim converValue As String
        If IsDBNull(str) Then
            converValue = "0"
        ElseIf str.ToString = "—" Or str.ToString = "*" Then
            converValue = "0"
        Else
            ' Thousands separators are removed, so "1,234.50" becomes "1234.50".
            converValue = str.ToString.Replace(",", "")
        End If
        If Not IsNumeric(converValue) Then
            QY_data.errmsg.add(shtName & ": 中存在非数字字符.")
            converValue = "0"
        End If
        Return converValue
    End Function

    ''' <summary>
    ''' Returns "空值" for DBNull, so an empty cell can be shown as text.
    ''' </summary>
    Public Shared Function checkStr(ByVal str As Object) As String
        Dim val As String
        If IsDBNull(str) Then
            val = "空值"
        Else
            val = str.ToString
        End If
        Return val
    End Function

    'n行已检查过值
    Public Shared Sub equalRlt(ByVal a As Double, ByVal b As Double, ByVal n As Integer)
        ' Differences of up to 0.01 pass, so rounding to cents is not flagged.
        If Math.Abs(a - b) > 0.01 Then
            ' The message names the checked line, taken from n.
            QY_data.errmsg.add("企业所得税" & shtName & ": " & n & "行值计算错误")
        End If
    End Sub

    Public Shared Sub closeConn()
        cn.Close()
        ' Emptying cTable means getAll cannot be used again until openConn runs.
        cTable = New Collection
    End Sub
End Class
