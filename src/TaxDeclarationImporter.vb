' Reads three worksheets of a vehicle and vessel tax workbook through an ADODB connection: the tax
' declaration sheet, the vehicle source detail sheet and the ship source detail sheet. Each reader
' turns every data row into an ArrayList, records any cell or calculation problem in
' QY_data.errmsg, and returns the rows in a Collection. getAll appends each sheet code and its
' rows to QY_data.cwbb, then checks that declaration rows match the vehicle and ship detail rows.
' openConn must run before getAll, and closeConn runs after it.
Imports ADODB

Public Class TaxDeclarationImporter
    ''' <summary>
    ''' cn is shared by all readers. shtName is overwritten by each reader so that changeStr and
    ''' equalRlt messages name the sheet being read.
    ''' </summary>
    Private Shared cn As Connection, oRst As Recordset
    Private Shared lArray As Array, shtName As String
    Private Shared dblDiff = 0.01
    Private Shared cTable = New Collection

    '¿ªÉèÁ¬½ÓÀ¶
    Public Shared Sub openConn(ByVal filePath As String)
        ' Every reader uses this connection, so it must be set before getAll is called.
        cn = OpenFile.getConnection(filePath, True)
    End Sub

    Public Shared Sub getAll()
        ' Each list added to QY_data.cwbb holds two items, a sheet code followed by the Collection
        ' of rows for that sheet.
        Dim cc2 As ArrayList, cc1 As New ArrayList, cbs As ArrayList, count As Integer, countBC As Integer
        Dim cc1mc, cc1cx, cc1sl, cc2mc, cc2cx, cc2sl, bcmc, bccx, bcsl As String, bzCc1 As Boolean, bzCc2 As Boolean
        Dim ccRow, clRow, cbRow As Object
        cc1.Add("SB_CXSBB_2015_FB7") '³µ´¬Ë°ÄÉË°ÉêÐý±í
        Dim ccssb As Collection = getCcssb()
        If ccssb Is Nothing Then Exit Sub
        cc1.Add(ccssb)
        QY_data.cwbb.add(cc1)
        cc2 = New ArrayList
        cc2.Add("SB_CXSBB_2015_FB5") '³µ´¬Ë°Ë°Ô´Ã÷Ï¸±í£¨³µÁ¾£©
        Dim clsmx As Collection = getClsmx()
        If clsmx Is Nothing Then Exit Sub
        cc2.Add(clsmx)
        QY_data.cwbb.add(cc2)

        cbs = New ArrayList
        cbs.Add("SB_CXSBB_2015_FB6") '³µ´¬Ë°Ë°Ô´Ã÷Ï¸±í£¨´¬²°£©
        Dim cbsmx As Collection = getCbsmx()
        If cbsmx Is Nothing Then Exit Sub
        cbs.Add(cbsmx)
        QY_data.cwbb.add(cbs)

        ' A declaration row matches a detail row when name, type and mapped item code (indexes 1
        ' to 3) are equal. Index 0 of each row is its sequence number.
        For Each ccRow In ccssb
            cc1mc = ccRow(1)
            cc1cx = ccRow(2)
            cc1sl = ccRow(3)

            bzCc2 = False : bzCc1 = False
            '°üº¬³µÁ¾
            For Each clRow In clsmx
                cc2mc = clRow(1) : cc2cx = clRow(2) : cc2sl = clRow(3)
                ' Only the first matching vehicle row counts. A declaration row that matches a
                ' vehicle row is not checked against ships.
                If cc1mc = cc2mc And cc1cx = cc2cx And cc1sl = cc2sl Then
                    count += 1
                    bzCc2 = True
                    Exit For
                End If
            Next
            If bzCc2 = True Then
                Continue For
            End If

            '°üº¬´¬²°
            For Each cbRow In cbsmx
                bcmc = cbRow(1) : bccx = cbRow(2) : bcsl = cbRow(3)
                If cc1mc = bcmc And cc1cx = bccx And cc1sl = bcsl Then
                    countBC += 1
                    bzCc1 = True
                    Exit For
                End If
            Next
            If bzCc1 = True Then
                Continue For
            End If
        Next
        ' The check compares counts only. Two declaration rows that both match one vehicle row
        ' count twice, so an unmatched vehicle row can go unreported. For example, with 3
        ' declaration rows, 2 vehicle rows and 1 ship row, two vehicle matches and one ship match
        ' give no message.
        If count <> clsmx.Count Then
            QY_data.errmsg.add("[车船税纳税申报表]的记录数与[车船税税源明细表（车辆）]的记录数不一致.")
        End If
        If countBC <> cbsmx.Count Then
            QY_data.errmsg.add("[车船税纳税申报表]的记录数与[车船税税源明细表（船舶）]的记录数不一致.")
        End If
    End Sub

    Private Shared Function getCcssb()
        Dim i As Integer, num As String, al As ArrayList, cc1 As Collection
        shtName = "车船税纳税申报表"
        Dim rs = QY_common.getSheetData(cn, shtName)
        ' i follows the sheet row number. Rows before row 4 are skipped, and num = i - 3, so sheet
        ' row 4 gets key "1".
        i = 2
        cc1 = New Collection
        While Not rs.EOF
            '¶ÁÈ¡µ½ÐÐÊ×Îª½áÊø
            If i >= 4 And Not IsDBNull(rs.Fields(0).Value) Then
                al = New ArrayList
                num = i - 3
                al.Add(num)
                ' A blank second cell or "合计" in the first cell ends reading. That row is not
                ' stored.
                If "" = rs.Fields(1).Value.ToString Or "合计" = rs.Fields(0).Value.ToString Then
                    Exit While
                End If
                Dim cc1sl As String = ""
                ' Each branch must add exactly one item, so that al(j) stays aligned with field j
                ' for the empty check and the formulas below.
                For j = 1 To 13
                    If j = 3 Then
                        ' The item code found here is kept in cc1sl. The rate lookup at j = 6 uses
                        ' it, with "08" in front.
                        If Not CommonData.cons.VehicleTaxItems.Contains(rs.Fields(j).Value.ToString) Then
                            QY_data.errmsg.add(shtName & i & "行的征收品目为空或不存在.")
                            al.Add("")
                        Else
                            cc1sl = CommonData.cons.VehicleTaxItems.Item(rs.Fields(j).Value.ToString)
                            al.Add(cc1sl)
                        End If
                    ElseIf j = 6 Then
                        If Not CommonData.cons.TaxItemRates.Contains("08" & cc1sl) Then
                            QY_data.errmsg.add(shtName & i & "行的征收品目对应的税率不存在.")
                            al.Add("")
                        Else
                            al.Add(CommonData.cons.TaxItemRates("08" & cc1sl))
                        End If
                    ElseIf j = 9 And Not IsDBNull(rs.Fields(j).Value) Then
                        If Not CommonData.cons.ExemptionReasons.Contains(rs.Fields(j).Value.ToString) Then
                            QY_data.errmsg.add(shtName & i & "行的减免性质为空或不存在.")
                            al.Add("")
                        Else
                            al.Add(CommonData.cons.ExemptionReasons(rs.Fields(j).Value.ToString))
                        End If
                    ElseIf j = 1 Or j = 4 Or j = 2 Or j = 10 Or j = 9 Then
                        al.Add(rs.Fields(j).Value.ToString)
                    Else '//×Ö·û×ª»»ÎªÊý×Ö
                        al.Add(changeStr(rs.Fields(j).Value))
                    End If

                    ' Columns 8, 9, 10 and 12 may be empty. Every other column is required.
                    If Not (j = 8 Or j = 9 Or j = 10 Or j = 12) Then
                        If "" = al(j) Then
                            QY_data.errmsg.add(shtName & "：" & i & "行" & j + 1 & "列不可以为空，请输入！")
                        End If
                    End If
                Next
                '¼ÆËãÅÐ¶Ï
                equalRlt(Val(al(7)), Val(al(5)) * Val(al(6)), i - 3, 7)
                equalRlt(al, "11=7-8", i - 3)
                equalRlt(al, "13=11-12", i - 3)
                ' A positive value in column 8 requires entries in both column 9 and column 10.
                If Val(al(8)) > 0 Then
                    If IsDBNull(al(9)) Or IsDBNull(al(10)) Then
                        QY_data.errmsg.add(shtName & "：" & i & "行填写减免税额，必须填写减免性质和减免税证明号！")
                    ElseIf "" = al(9) Or "" = al(10) Then
                        QY_data.errmsg.add(shtName & "：" & i & "行填写减免税额，必须填写减免性质和减免税证明号！")
                    End If
                End If
                ' The row is keyed by its sequence number as a string, which is unique because i
                ' only increases.
                cc1.Add(al, num)
            End If
            i += 1

            rs.MoveNext()
        End While
        rs.Close()

        Return cc1
    End Function

    Private Shared Function getClsmx()
        Dim i As Integer, num As String, al As ArrayList, cc2 As Collection
        shtName = "车船税税源明细表（车辆）"
        Dim rs = QY_common.getSheetData(cn, shtName)
        i = 2
        cc2 = New Collection
        While Not rs.EOF
            '¶ÁÈ¡µ½ÐÐÊ×Îª½áÊø
            If i >= 4 And Not IsDBNull(rs.Fields(0).Value) Then
                al = New ArrayList
                num = i - 3
                al.Add(num)

                ' This sheet stops at "结束" rather than "合计". All eleven columns are required.
                If "" = rs.Fields(1).Value.ToString Or "结束" = rs.Fields(0).Value.ToString Then
                    Exit While
                End If

                For j = 1 To 11
                    If j = 3 Then
                        If Not CommonData.cons.VehicleTaxItems.Contains(rs.Fields(j).Value.ToString) Then
                            QY_data.errmsg.add(shtName & i & "行的车辆类型为空或不存在.")
                            al.Add("")
                        Else
                            al.Add(CommonData.cons.VehicleTaxItems.Item(rs.Fields(j).Value.ToString))
                        End If
                    ElseIf j = 6 Then
                        ' Column 6 is passed through CommonData.dateFormat. Columns 9 and 10 are
                        ' converted to numbers.
                        al.Add(CommonData.dateFormat(rs.Fields(j)))
                    ElseIf j = 10 Or j = 9 Then
                        al.Add(changeStr(rs.Fields(j).Value))
                    Else
                        al.Add(rs.Fields(j).Value.ToString)
                    End If
                    If IsDBNull(al(j)) Then
                        QY_data.errmsg.add(shtName & "：" & i & "行" & j + 1 & "列不可以为空，请输入！")
                    ElseIf "" = al(j) Then
                        QY_data.errmsg.add(shtName & "：" & i & "行" & j + 1 & "列不可以为空，请输入！")
                    End If
                Next
                cc2.Add(al, num)
            End If
            i += 1

            rs.MoveNext()
        End While
        rs.Close()

        Return cc2
    End Function

    Private Shared Function getCbsmx()
        Dim i As Integer, num As String, al As ArrayList, cc2 As Collection
        shtName = "车船税税源明细表（船舶）"
        Dim rs = QY_common.getSheetData(cn, shtName)
        i = 2
        cc2 = New Collection
        While Not rs.EOF
            '¶ÁÈ¡µ½ÐÐÊ×Îª½áÊø
            If i >= 4 And Not IsDBNull(rs.Fields(0).Value) Then
                al = New ArrayList
                num = i - 3
                al.Add(num)

                ' Ship rows follow the same stop rule as vehicle rows. All thirteen columns are
                ' required.
                If "" = rs.Fields(1).Value.ToString Or "结束" = rs.Fields(0).Value.ToString Then
                    Exit While
                End If

                For j = 1 To 13
                    If j = 3 Then
                        If Not CommonData.cons.VehicleTaxItems.Contains(rs.Fields(j).Value.ToString) Then
                            QY_data.errmsg.add(shtName & i & "行的船舶类型为空或不存在.")
                            al.Add("")
                        Else
                            al.Add(CommonData.cons.VehicleTaxItems.Item(rs.Fields(j).Value.ToString))
                        End If
                    ElseIf j = 11 Or j = 12 Or j = 13 Then
                        al.Add(changeStr(rs.Fields(j).Value))
                    ElseIf j = 7 Or j = 8 Or j = 9 Then
                        ' Columns 7 to 9 are dates and columns 11 to 13 are numbers. Column 3 is
                        ' mapped through the same item table as vehicles.
                        al.Add(CommonData.dateFormat(rs.Fields(j)))
                    Else
                        al.Add(rs.Fields(j).Value.ToString)
                    End If
                    If IsDBNull(al(j)) Then
                        QY_data.errmsg.add(shtName & "：" & i & "行" & j + 1 & "列不可以为空，请输入！")
                    ElseIf "" = al(j) Then
                        QY_data.errmsg.add(shtName & "：" & i & "行" & j + 1 & "列不可以为空，请输入！")
                    End If
                Next
                cc2.Add(al, num)
            End If
            i += 1

            rs.MoveNext()
        End While
        rs.Close()

        Return cc2
    End Function

    '×Ö·û×ª»»ÎªÊý×Ö
    Public Shared Function changeStr(ByVal str As Object) As String
        ' Null, "—" and "*" become "0".
        If IsDBNull(str) Then
            changeStr = "0"
        ElseIf str.ToString = "—" Or str.ToString = "*" Then
            changeStr = "0"
        ElseIf str.ToString.IndexOf("%") > 0 Then
            changeStr = str.ToString.Replace("%", "")
            changeStr = Convert.ToString(Val(changeStr) / 100)
        Else
            changeStr = str.ToString.Replace(",", "")
        End If
        ' A value that is still not numeric is reported under the current shtName and replaced by
        ' "0", so later arithmetic still runs.
        If Not IsNumeric(changeStr) Then
            QY_data.errmsg.add(shtName & ": 中存在非数字字符.")
            changeStr = "0"
        End If
    End Function

    '¼ÆËãÅÐ¶Ï
    Public Shared Sub equalRlt(ByRef ar As ArrayList, ByVal equa As String, ByVal n As Integer)
        ' The column named in the message is the text before "=". For example, "11=7-8" reports
        ' column 11. A True result from QY_common.calc is treated as a mismatch.
        Dim dex As Integer = equa.Substring(0, equa.IndexOf("=")), arf As Array
        arf = ar.ToArray
        If QY_common.calc(arf, equa) = True Then
            QY_data.errmsg.add(shtName & ": " & n & "行" & dex & "列计算错误.")
        End If
    End Sub

    '¼ÆËãÅÐ¶Ï
    Public Shared Sub equalRlt(ByRef a As Double, ByVal b As Double, ByVal line As Integer, ByVal colm As Integer)
        ' The tolerance is fixed here at 0.01. Rounding differences up to one cent pass.
        If Math.Abs(a - b) > 0.01 Then
            QY_data.errmsg.add(shtName & ": " & line & "行" & colm & "列计算错误")
        End If
    End Sub

    '¹Ø±ÕÁ¬½ÓÀ¶
    Public Shared Sub closeConn()
        ' The connection is closed and cTable is reset. openConn must be called again before the
        ' next import.
        cn.Close()
        cTable = New Collection
    End Sub

End Class
