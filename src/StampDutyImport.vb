''' <summary>
''' Reads the stamp-duty worksheet over a shared ADODB connection, checks each data row, and passes
''' the rows to QY_data.cwbb under the table name SB_CXSBB_2015_FB1. Callers must call openConn
''' first, then getAll, then closeConn, because all three work on the shared cn. getYhsxx walks the
''' recordset row by row. It maps coded cells through lookup collections in CommonData.cons, cleans
''' numeric cells with changeStr, and checks row arithmetic with the two equalRlt overloads. Errors
''' are appended to QY_data.errmsg rather than thrown, so a row with errors is still collected.
''' </summary>
Public Class StampDutyImport
    Shared cn As ADODB.Connection  '链接对象
    Private Shared oRst As ADODB.Recordset   '记录集对象
    Private Shared lArray As Array   '索引数组
    Private Shared shtName As String
    Private Shared dblDiff As Object = 0.01 '允许误差
    Shared cTable As Object = New Collection

    ''' <summary>
    ''' 建立一个连接
    ''' </summary>
    ''' <param name="filePath">文件名</param>
    ''' <remarks></remarks>
    Public Shared Sub openConn(ByVal filePath As String)
        ' Stores the connection in the shared cn, which getYhsxx reads and closeConn closes.
        cn = OpenFile.getConnection(filePath, True)
    End Sub
    ''' <summary>
    ''' 从connection中读取印花税制作主表数据
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub getAll()
        Dim arrName As New ArrayList
        arrName.Add("SB_CXSBB_2015_FB1")
        Dim tmp As Collection = StampDutyImport.getYhsxx()
        If tmp Is Nothing Then Return
        arrName.Add(tmp)
        ' The entry passed on is a two-item list: the table name, then the row collection keyed by
        ' row number.
        QY_data.cwbb.add(arrName)

    End Sub
    ''' <summary>
    ''' 读取印花税税信息
    ''' </summary>
    ''' <returns>返回结果集</returns>
    ''' <remarks></remarks>
    Private Shared Function getYhsxx()
        shtName = "印花税"
        Dim oRst As ADODB.Recordset
        oRst = QY_common.getSheetData(cn, shtName)
        ' i tracks the worksheet row of the current record, so it starts at 2 and data begins at i
        ' = 6, which becomes row number 1.
        Dim i As Integer = 2    '行数控制
        Dim tmp As Collection
        Dim line As String
        Dim arrtmp As ArrayList

        tmp = New Collection

        Dim flg As Boolean = False
        Try
        ' Reading stops at end of data or at a first cell of "结束"; a row whose first cell is "合计"
        ' also stops it below.
        Do While Not (oRst.EOF OrElse "结束" = oRst.Fields(0).Value.ToString)

            ' Records before row 6, and records with an empty first cell, are skipped but still
            ' advance i.
            If i >= 6 And Not IsDBNull(oRst.Fields(0).Value) Then
                If "合计" = oRst.Fields(0).Value.ToString Or "结束" = oRst.Fields(0).Value.ToString Then
                    Exit Do
                End If
                arrtmp = New ArrayList
                ' line is a string and is used as the collection key at the end; it cannot repeat
                ' because i only increases.
                line = i - 5
                arrtmp.Add(line)

                Dim k As Integer = 0
                Dim s As String = ""
                '第2列的处理
                Do While k < 10
                    If 0 = k Then
                        ' The code s found here is reused at k = 4 to look up the rate under the
                        ' key "09" & s. If this lookup fails, s stays empty and the rate check
                        ' reports its own error.
                        If Not CommonData.cons.ResidentialTaxItems.Contains(oRst.Fields(k).Value.ToString) Then
                            QY_data.errmsg.add(shtName & CStr(i) & "行的应税凭证为空或不存在.")
                            arrtmp.Add("")
                        Else
                            s = CommonData.cons.ResidentialTaxItems.Item(oRst.Fields(k).Value.ToString)
                            arrtmp.Add(s)
                        End If
                    ElseIf 4 = k Then

                        If Not CommonData.cons.TaxItemRates.Contains("09" & s) Then
                            QY_data.errmsg.add(shtName & CStr(i) & "行的应税凭证对应的税率不存在.")
                            arrtmp.Add("")
                        Else
                            arrtmp.Add(CommonData.cons.TaxItemRates.Item("09" & s))
                        End If
                    ElseIf 7 = k And Not IsDBNull(oRst.Fields(k).Value) Then
                        If Not CommonData.cons.ExemptionReasons.Contains(oRst.Fields(k).Value.ToString) Then
                            QY_data.errmsg.add(shtName & CStr(i) & "行的减免性质为空或不存在.")
                            arrtmp.Add("")
                        Else
                            arrtmp.Add(CommonData.cons.ExemptionReasons.Item(oRst.Fields(k).Value.ToString))
                        End If
                    ElseIf 7 = k Then
                        arrtmp.Add(oRst.Fields(k).Value.ToString)
                    Else
                        arrtmp.Add(changeStr(oRst.Fields(k).Value))
                    End If

                    ' These are required columns; the message uses k+1 as the column number.
                    If 0 = k Or 1 = k Or 2 = k Or 5 = k Or 9 = k Then
                        If IsDBNull(arrtmp.Item(k + 1)) Then
                            QY_data.errmsg.add(shtName & "：" & CStr(i) & "行" & CStr(k + 1) & "列不可以为空，请输入！")
                        ElseIf "" = arrtmp.Item(k + 1) Then
                            QY_data.errmsg.add(shtName & "：" & CStr(i) & "行" & CStr(k + 1) & "列不可以为空，请输入！")
                        End If

                    End If

                    k = k + 1
                Loop

                ' Checks index 6 against index2*index5 + index3*index4*index5. Example:
                ' 1000*0.0005 + 0 gives 0.5, so 0.52 fails because the difference of 0.02 exceeds
                ' 0.01.
                equalRlt(Val(arrtmp.Item(6)), Val(arrtmp.Item(2)) * Val(arrtmp.Item(5)) + Val(arrtmp.Item(3)) * Val(arrtmp.Item(4)) * Val(arrtmp.Item(5)), i - 5, 6)

                equalRlt(arrtmp, "10=6-7-9", i - 5)
                ' A reduction amount at index 9 requires an exemption nature at index 8.
                If Val(arrtmp.Item(9)) > 0 Then
                    If IsDBNull(arrtmp.Item(8)) Then
                        QY_data.errmsg.add(shtName & "：" & CStr(i) & "行填写减免税额，必须选择减免性质！")
                    ElseIf "" = arrtmp.Item(8) Then
                        QY_data.errmsg.add(shtName & "：" & CStr(i) & "行填写减免税额，必须选择减免性质！")
                    End If

                End If

                tmp.Add(arrtmp, line)
            End If
            i = i + 1
            oRst.MoveNext()
        Loop
        Finally
            ' The recordset is closed even when a row throws; the exception still reaches getAll,
            ' which then adds nothing.
            oRst.Close()
        End Try
        Return tmp
    End Function
    ''' <summary>
    ''' 将非-和* 转换成0; 将%转成小数
    ''' </summary>
    ''' <param name="str">需要转换的字符串</param>
    ''' <returns>如果转换成功，返回数字</returns>
    ''' <remarks></remarks>
    Public Shared Function changeStr(ByVal str As Object) As String
        Dim drr As String
        ' Blanks, "—" and "*" become "0". Example: "5%" becomes "0.05" and "1,234" becomes "1234".
        ' A leading "%" is not stripped, because IndexOf must be above 0, so such a value fails
        ' IsNumeric.
        If IsDBNull(str) Then
            drr = "0"
        ElseIf str.ToString = "—" Or str.ToString = "*" Then
            drr = "0"
        Else
            If str.ToString.IndexOf("%") > 0 Then
                drr = str.ToString.Replace("%", "")
                drr = Convert.ToString(Val(drr) / 100)
            Else
                drr = str.ToString.Replace(",", "")
            End If

        End If
        If Not IsNumeric(drr) Then
            QY_data.errmsg.add(shtName & ": 中存在非数字字符.")
            drr = "0"
        End If
        Return drr
    End Function
    ''' <summary>
    ''' 比较等式
    ''' </summary>
    ''' <param name="ar">横向一维数组</param>
    ''' <param name="equa">比较等式字符串</param>
    ''' <param name="n">行数</param>
    ''' <remarks></remarks>
    Public Shared Sub equalRlt(ByRef ar As ArrayList, ByVal equa As String, ByVal n As Integer)
        Dim colm As Integer
        Dim arr As Array
        ' The text before "=" is converted to the column number for the message; for "10=6-7-9"
        ' this gives 10.
        colm = equa.Substring(0, equa.IndexOf("="))
        arr = ar.ToArray
        ' A True result from calc is reported as a calculation error.
        If QY_common.calc(arr, equa) Then
            QY_data.errmsg.add(shtName & ": " & CStr(n) & "行" & CStr(colm) & "列计算错误.")
        End If

    End Sub
    ''' <summary>
    ''' 比较两个数值
    ''' </summary>
    ''' <param name="a">数1</param>
    ''' <param name="b">数2</param>
    ''' <param name="line">当前行</param>
    ''' <param name="colm">当前列</param>
    ''' <remarks></remarks>
    Public Shared Sub equalRlt(ByRef a As Double, ByVal b As Double, ByVal line As Integer, ByVal colm As Integer)
        ' The tolerance of 0.01 is written here directly, and a is only read.
        If Math.Abs(a - b) > 0.01 Then

            QY_data.errmsg.add(shtName & ": " & CStr(line) & "行" & CStr(colm) & "列计算错误")
        End If
    End Sub
    ''' <summary>
    ''' 关闭connection连接
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub closeConn()
        cn.Close()
        ' Resetting cTable leaves the shared state clean for the next import.
        cTable = New Collection
    End Sub
End Class
