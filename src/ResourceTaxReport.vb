' Reads the resource-tax sheet through an ADODB connection, turns each detail row into a list of
' strings, checks the row arithmetic, and hands the result on for output. The Shared members cn
' and shtName are used by every method, so the calls go openConn, then getAll, then closeConn.
' Problems are added to QY_data.errmsg rather than thrown. Column totals are appended to row 1,
' later rows are padded with zeros, and the package is added to QY_data.cwbb.
Imports ADODB
Public Class ResourceTaxReport
    Shared cn As Connection
    Shared oRst As Recordset
    Shared lArray As Array
    Shared shtName As String

    Shared dblDiff = 0.01
    Shared cTable = New Collection

    Public Shared Sub openConn(ByVal filePath As String)
        cn = OpenFile.getConnection(filePath, True)
    End Sub

    Public Shared Sub getAll()

        '计量单位
        Dim dict As New Collection
        ' Each unit name is stored under its code as the key, so a code read from the sheet can be
        ' looked up and checked with Contains.
        dict.Add("0110", "元")
        dict.Add("0111", "千元")
        dict.Add("0112", "万元")
        dict.Add("0210", "千克(公斤)")
        dict.Add("0211", "吨")
        dict.Add("0310", "米")
        dict.Add("0311", "千米(公里)")
        dict.Add("0410", "平方米")
        dict.Add("0411", "平方公里")
        dict.Add("0509", "毫升(立方厘米)")
        dict.Add("0510", "公升(立方分米)")
        dict.Add("0511", "立方米(方)")
        dict.Add("0512", "千立方米")
        dict.Add("0610", "份")
        dict.Add("0611", "组")
        dict.Add("0612", "本")
        dict.Add("0613", "箱")
        dict.Add("0614", "枚")
        dict.Add("0710", "瓦(W)")
        dict.Add("0711", "千瓦")
        dict.Add("0810", "千瓦时(度)")
        dict.Add("0811", "千千瓦时(千度)")
        dict.Add("1001", "个")
        dict.Add("1002", "支")
        dict.Add("1003", "只")
        dict.Add("1006", "台")
        dict.Add("1007", "架")
        dict.Add("1008", "辆")
        dict.Add("1009", "头")
        dict.Add("1010", "件")
        dict.Add("1011", "双")
        dict.Add("1013", "打")
        dict.Add("1110", "克拉")


        Dim oSht As New constModel
        Dim n As Integer
        Dim sLine As String
        Dim oList As ArrayList
        Dim cObject As Collection

        Dim aResult As New ArrayList

        Dim oRs As Recordset


        shtName = "资源税"
        aResult.Add("SB_ZYSNS")

        '获取明细数据
        oRs = QY_common.getSheetData(cn, shtName)
        ' n tracks the sheet row. Detail rows begin at n = 8, so sLine = n - 7 numbers sheet row 8
        ' as detail row 1.
        n = 2
        cObject = New Collection

        ' Reading stops at the end of the recordset or at a row whose first field is "结束".
        While Not (oRs.EOF OrElse "结束" = oRs.Fields(0).Value.ToString)
            If (n >= 8) And (Not IsDBNull(oRs.Fields(1).Value)) Then
                oList = New ArrayList
                sLine = n - 7
                oList.Add(sLine)

                If "" = oRs.Fields(1).Value.ToString Then '明细行不能为空,置于后面

                    Exit While
                End If

                ' List index 0 holds the row number and index 1 the mapped item, so fields 2 to 18
                ' land at list indices 2 to 18.
                oList.Add(oSht._htZys.Item(oRs.Fields(1).Value.ToString))

                For k = 2 To 18

                    If k = 10 Then '计量单位

                        If Not dict.Contains(oRs.Fields(k).Value.ToString) Then
                            QY_data.errmsg.add(shtName & n & "行的计量单位不能为空或不存在.")
                            oList.Add("")
                        Else
                            oList.Add(dict.Item(oRs.Fields(k).Value.ToString))
                        End If
                    Else
                        oList.Add(changeStr(oRs.Fields(k).Value))
                    End If

                Next

                ' sLine is a String, so rows are keyed "1", "2", and so on.
                cObject.Add(oList, sLine)
                equalRlt(oList, "11=8-9", n - 7)
                ' Checks column 14 against (column 11 + column 12) * column 13, for example (10 +
                ' 5) * 2 = 30, within 0.01.
                equalRlt(Val(oList(14)), (Val(oList(11)) + Val(oList(12))) * Val(oList(13)), n - 7, 14)
                equalRlt(oList, "18=14-15-16-17", n - 7)
            End If

            n = n + 1
            oRs.MoveNext()
        End While

        oRs.Close()

        If 0 = cObject.Count Then
            QY_data.errmsg.add(shtName & "申报表不可以为空.")
            Exit Sub
        End If

        Dim dblTmp As Double = 0
        ' Fifteen columns are summed across all rows, and each total is appended to row "1". The
        ' running sum is reset after each column.
        For j = 3 To 18 '合计行不判断列3和列10
            If (j <> 10) Then
                '行合计
                For Each m In cObject
                    dblTmp += Val(m(j))
                Next
                If cObject.Contains("1") Then
                    cObject.Item("1").add(CType(dblTmp, String))
                Else
                    QY_data.errmsg.add(shtName & ": 行号必须从1开始.")
                End If
                dblTmp = 0
            End If
        Next

        '行号判断
        For i = 2 To cObject.Count
            For k = 1 To 15

                If cObject.Contains(i) Then
                    cObject.Item(i).add("0")
                Else
                    QY_data.errmsg.add(shtName & ": 行号必须按照1，2，3...排序.")
                    Exit For
                End If
            Next
        Next

        aResult.Add(cObject)
        QY_data.cwbb.add(aResult)

    End Sub

    ''' <summary>
    ''' DBNull, "—" and "*" become "0", and commas are removed, so "1,234.5" becomes "1234.5". Any
    ''' other non-numeric text is logged and becomes "0".
    ''' </summary>
    Public Shared Function changeStr(ByVal str As Object) As String
        If IsDBNull(str) Then
            changeStr = "0"
        ElseIf str.ToString = "—" Or str.ToString = "*" Then
            changeStr = "0"
        Else
            changeStr = str.ToString.Replace(",", "")
        End If

        If Not IsNumeric(changeStr) Then
            QY_data.errmsg.add(shtName & ": 中存在非数字字符.")
            changeStr = "0"
        End If

        Return changeStr
    End Function

    Public Shared Sub equalRlt(ByRef ar As ArrayList, ByVal equa As String, ByVal n As Integer)
        Dim Tmp As Integer
        ' The column reported is the number before "=", for example 18 from "18=14-15-16-17".
        Tmp = CInt(equa.Substring(0, equa.IndexOf("=")))
        If QY_common.calc(ar.ToArray, equa) Then
            QY_data.errmsg.add(shtName & ": " & n & "行" & CType(Tmp, String) & "列计算错误.")
        End If
    End Sub

    Public Shared Sub equalRlt(ByRef a As Double, ByVal b As Double, ByVal line As Integer, ByVal colm As Integer)
        If Math.Abs(a - b) > 0.01 Then
            QY_data.errmsg.add(shtName & ": " & line & "行" & colm & "列计算错误")
        End If
    End Sub


    Public Shared Sub closeConn()
        ' cTable is reset here as well, so the next run starts with an empty collection.
        cn.Close()
        cTable = New Collection
    End Sub

End Class
