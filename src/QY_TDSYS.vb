' Reads two sheets through QY_common.getSheetData: a land use tax return and its tax source
' detail. Each data row becomes an ArrayList of lookup codes, text and numbers, and every failed
' check adds a message to QY_data.errmsg. getAll stores each sheet's rows in QY_data.cwbb under a
' report code, then cross-checks return rows against detail rows. openConn must run before getAll
' and closeConn after it. shtName is shared state that the helpers use to label messages, so it
' names whichever sheet was read last.
Imports ADODB
Public Class QY_TDSYS
    Private Shared cn As ADODB.Connection
    Private Shared oRst As ADODB.Recordset
    Private Shared lArray As Array
    Private Shared shtName As String
    Private Shared dblDiff = 0.01
    ''' <summary>
    ''' Set back to an empty Collection by closeConn.
    ''' </summary>
    Private Shared cTable = New Collection
    Public Shared Sub openConn(ByVal filePath As String)
        ' Both sheet readers query this shared connection, so it has to be open before getAll
        ' runs.
        cn = OpenFile.getConnection(filePath, True)
    End Sub
    ''' <summary>
    ''' Loads the return sheet first, then the detail sheet, and compares them only after both are
    ''' stored in QY_data.cwbb.
    ''' </summary>
    Public Shared Sub getAll()
        Dim al As New ArrayList
        al.Add("SB_CXSBB_2015_FB12")
        Dim cct = CType(getCztdsys(), Collection)
        If cct Is Nothing Then
            Exit Sub
        End If
        al.Add(cct)
        ' Each cwbb entry is a two-item ArrayList: the report code, then the Collection of row
        ' lists.
        QY_data.cwbb.add(al)

        Dim al2 As New ArrayList
        al2.Add("SB_CXSBB_2015_FB11")
        Dim cct2 = CType(getCztdsyssymx(), Collection)
        If cct2 Is Nothing Then
            Exit Sub
        End If
        al2.Add(cct2)
        QY_data.cwbb.add(al2)

        Dim jcb, mxb
        Dim jcblm, jcbfe As String
        Dim mxblm, mxbfe As String
        Dim rindex1 As Integer = 1
        Dim rindex2 As Integer = 1
        ' Rows match when item 1 (sheet column 0 text) and item 2 (the mapped land grade) equal
        ' detail items 1 and 12. rindex1 counts return rows, and rindex2 counts matches. With
        ' three return rows that each match one detail row, both end at 4 and no count message is
        ' added. In the mismatch message, rindex2 is the running match count, not the detail row's
        ' position.
        For Each jcb In cct
            jcblm = jcb(1)
            jcbfe = jcb(2)
            For Each mxb In cct2
                mxblm = mxb(1)
                mxbfe = mxb(12)
                If jcblm = mxblm And jcbfe = mxbfe Then
                    ' Compares six value pairs between the two sheets, such as return item 4 with
                    ' detail item 14. Any single difference reports the whole row.
                    If jcb(4) <> mxb(14) Or jcb(5) <> mxb(19) Or jcb(6) <> mxb(15) Or jcb(7) <> mxb(16) Or jcb(8) <> mxb(17) Or jcb(9) <> mxb(18) Then
                        QY_data.errmsg.add("[城镇土地使用税纳税申报表]的" & rindex1 & "行与[数据与城镇土地使用税税源明细表]的" & rindex2 & "行数据不一致.")
                    End If
                    rindex2 += 1
                End If
            Next
            rindex1 += 1
        Next
        If rindex1 <> rindex2 Then
            QY_data.errmsg.add("[城镇土地使用税纳税申报表]的记录数与[数据与城镇土地使用税税源明细表]的记录数不一致.")
        End If
    End Sub
    ''' <summary>
    ''' Index 2 stands for the first recordset row, so data begins at sheet row 5 and xh = index - 4
    ''' (row 5 gives xh 1). In each list, item 0 is xh and item k+1 holds sheet column k.
    ''' </summary>
    Private Shared Function getCztdsys()
        Dim cct As Collection
        shtName = "城镇土地使用税"
        Dim rs As ADODB.Recordset = QY_common.getSheetData(cn, shtName)
        Dim index As Integer = 2
        Dim xh As String
        Dim al As ArrayList
        cct = New Collection
        Dim tdxz As String
        While Not (rs.EOF OrElse "结束" = rs.Fields(0).Value.ToString)
            If index >= 5 And Not IsDBNull(rs.Fields(1).Value) Then
                al = New ArrayList
                xh = index - 4               '序号栏
                al.Add(xh)
                If "" = rs.Fields(1).Value.ToString Then
                    Exit While
                End If
                tdxz = ""
                ' Column 1 becomes a land grade code kept in tdxz. Column 2 ignores the sheet
                ' value and looks up the unit rate under "14" & tdxz. Column 6 maps an exemption
                ' code when present, and a null becomes text. Every other column goes through
                ' changeStr.
                For k = 0 To 10
                    If k = 1 Then
                        If Not CommonData.cons.LandUseTaxItems.Contains(rs.Fields(k).Value.ToString) Then
                            QY_data.errmsg.add(shtName & index & "行的土地等级为空或不存在.")
                            al.Add("")
                        Else
                            tdxz = CommonData.cons.LandUseTaxItems.Item(rs.Fields(k).Value.ToString)
                            al.Add(tdxz)
                        End If
                    ElseIf k = 2 Then
                        If Not CommonData.cons.TaxItemRates.Contains("14" & tdxz) Then
                            QY_data.errmsg.add(shtName & index & "行的土地等级对应的单位税额不存在.")
                            al.Add("")
                        Else
                            al.Add(CommonData.cons.TaxItemRates.Item("14" & tdxz))
                        End If
                    ElseIf k = 6 And Not IsDBNull(rs.Fields(k).Value) Then
                        If Not CommonData.cons.ExemptionReasons.Contains(rs.Fields(k).Value.ToString) Then
                            QY_data.errmsg.add(shtName & index & "行的减免性质代码为空或不存在.")
                            al.Add("")
                        Else
                            al.Add(CommonData.cons.ExemptionReasons.Item(rs.Fields(k).Value.ToString))
                        End If
                    ElseIf k = 0 Or k = 6 Then
                        al.Add(rs.Fields(k).Value.ToString)
                    Else
                        al.Add(changeStr(rs.Fields(k).Value))
                    End If
                    ' Columns 1, 5 and 10 are required. Because of the k+1 offset, the check reads
                    ' the stored value.
                    If (k = 1 Or k = 5 Or k = 10) AndAlso "" = al.Item(k + 1) Then
                        QY_data.errmsg.add(shtName & "：" & index & "行" & k + 1 & "列不可以为空，请输入！")
                    End If
                Next
                ' Item 6 must equal item 4 × item 3 / 12 × item 5 within 0.01. For example, 1000 ×
                ' 4 / 12 × 6 gives 2000.
                equalRlt(Val(al.Item(6)), Val(al.Item(4)) * Val(al.Item(3)) / 12 * Val(al.Item(5)), index - 4, 6)
                ' QY_common.calc evaluates the formula over the row array, and a True result is
                ' reported against column 11, the number before "=".
                equalRlt(al, "11=6-9-10", index - 4)
                ' The key is xh, and index rises every row, so no two rows share a key.
                cct.Add(al, xh)
            End If
            index += 1
            rs.MoveNext()
        End While
        rs.Close()
        Return cct
    End Function
    Private Shared Function getCztdsyssymx()
        Dim cct As Collection
        shtName = "城镇土地使用税税源明细"
        Dim rs As ADODB.Recordset = QY_common.getSheetData(cn, shtName)
        Dim index As Integer = 2
        Dim xh As String
        Dim al As ArrayList
        cct = New Collection
        Dim tdxz As String
        While Not (rs.EOF OrElse "结束" = rs.Fields(0).Value.ToString)
            ' index is the sheet row. Data starts at row 4, so xh is index - 3 (row 4 gives xh 1).
            If index >= 4 And Not IsDBNull(rs.Fields(1).Value) Then
                al = New ArrayList
                xh = index - 3               '序号栏
                al.Add(xh)
                If "" = rs.Fields(1).Value.ToString Then
                    Exit While
                End If
                tdxz = ""
                ' Columns 2, 3, 4, 11 and 15 go through lookup tables, and column 12 is the rate
                ' for the grade found in column 11. Columns 0, 1, 5 and 15 (when null) stay text.
                ' Columns 9 and 10 are dates formatted by CommonData.dateFormat, and the rest are
                ' numbers.
                For k = 0 To 18
                    If k = 2 Then
                        If Not CommonData.cons.LandUseTypes.Contains(rs.Fields(k).Value.ToString) Then
                            QY_data.errmsg.add(shtName & index & "行的土地性质为空或不存在.")
                            al.Add("")
                        Else
                            al.Add(CommonData.cons.LandUseTypes.Item(rs.Fields(k).Value.ToString))
                        End If
                    ElseIf k = 3 Then
                        If Not CommonData.cons.LandAcquisitionMethods.Contains(rs.Fields(k).Value.ToString) Then
                            QY_data.errmsg.add(shtName & index & "行的土地取得方式为空或不存在.")
                            al.Add("")
                        Else
                            al.Add(CommonData.cons.LandAcquisitionMethods.Item(rs.Fields(k).Value.ToString))
                        End If
                    ElseIf k = 4 Then
                        If Not CommonData.cons.LandUsePurposes.Contains(rs.Fields(k).Value.ToString) Then
                            QY_data.errmsg.add(shtName & index & "行的土地用途为空或不存在.")
                            al.Add("")
                        Else
                            al.Add(CommonData.cons.LandUsePurposes.Item(rs.Fields(k).Value.ToString))
                        End If
                    ElseIf k = 11 Then
                        If Not CommonData.cons.LandUseTaxItems.Contains(rs.Fields(k).Value.ToString) Then
                            QY_data.errmsg.add(shtName & index & "行的土地等级为空或不存在.")
                            al.Add("")
                        Else
                            tdxz = CommonData.cons.LandUseTaxItems.Item(rs.Fields(k).Value.ToString)
                            al.Add(tdxz)
                        End If
                    ElseIf k = 12 Then
                        If Not CommonData.cons.TaxItemRates.Contains("14" & tdxz) Then
                            QY_data.errmsg.add(shtName & index & "行的土地等级对应的单位税额不存在.")
                            al.Add("")
                        Else
                            al.Add(CommonData.cons.TaxItemRates.Item("14" & tdxz))
                        End If
                    ElseIf k = 15 And Not IsDBNull(rs.Fields(k).Value) Then
                        If Not CommonData.cons.ExemptionReasons.Contains(rs.Fields(k).Value.ToString) Then
                            QY_data.errmsg.add(shtName & index & "行的减免性质为空或不存在.")
                            al.Add("")
                        Else
                            al.Add(CommonData.cons.ExemptionReasons.Item(rs.Fields(k).Value.ToString))
                        End If
                    ElseIf k = 0 Or k = 1 Or k = 5 Or k = 15 Then '序号栏//税务机关代码栏
                        al.Add(rs.Fields(k).Value.ToString)
                    ElseIf k = 9 Or k = 10 Then
                        al.Add(CommonData.dateFormat(rs.Fields(k)))
                    Else
                        al.Add(changeStr(rs.Fields(k).Value))
                    End If
                    ' Every column except 0, 9, 10, 12, 15, 16 and 17 is required.
                    If k <> 0 And k <> 9 And k <> 10 And k <> 12 And k <> 15 And k <> 16 And k <> 17 Then
                        If IsDBNull(al.Item(k + 1)) Then
                            QY_data.errmsg.add(shtName & "：" & index & "行" & k + 1 & "列不可以为空，请输入！")
                        ElseIf "" = al.Item(k + 1) Then
                            QY_data.errmsg.add(shtName & "：" & index & "行" & k + 1 & "列不可以为空，请输入！")
                        End If
                    End If
                Next
                ' Item 7 must equal item 8 + item 9, and item 15 must equal item 14 × item 13 / 12
                ' × item 19.
                equalRlt(Val(al.Item(7)), Val(al.Item(8)) + Val(al.Item(9)), index - 3, 7)
                equalRlt(Val(al.Item(15)), Val(al.Item(14)) * Val(al.Item(13)) / 12 * Val(al.Item(19)), index - 3, 15)
                ' A positive amount in item 18 needs an exemption code in item 16.
                If Val(al.Item(18)) > 0 Then
                    If "" = al.Item(16) Then
                        QY_data.errmsg.add(shtName & "：" & index & "行填写减免税额，必须填写减免性质！")
                    End If
                End If
                cct.Add(al, xh)
            End If
            index += 1
            rs.MoveNext()
        End While
        rs.Close()
        Return cct
    End Function
    ''' <summary>
    ''' Null, "—" and "*" become "0.00". A "%" after the first character divides by 100, so "12.5%"
    ''' gives 0.125. Commas are stripped, so "1,234.5" gives "1234.5". Anything still non-numeric is
    ''' reported and becomes "0.00".
    ''' </summary>
    Public Shared Function changeStr(ByVal str) As String
        Dim numb As String
        If IsDBNull(str) Then
            numb = "0.00"
        ElseIf str.ToString = "—" Or str.ToString = "*" Then
            numb = "0.00"
        ElseIf str.ToString.IndexOf("%") > 0 Then
            numb = str.ToString.Replace("%", "")
            numb = Val(numb) / 100
        Else
            numb = str.ToString.Replace(",", "")
        End If
        If Not IsNumeric(numb) Then
            QY_data.errmsg.add(shtName & ": 中存在非数字字符.")
            numb = "0.00"
        End If
        Return numb
    End Function
    Public Shared Sub equalRlt(ByRef ar As ArrayList, ByVal equa As String, ByVal n As Integer)
        ' Reads the column number used in the message from the text before "=", so "11=6-9-10"
        ' yields 11.
        Dim indx As Integer = CType(equa.Substring(0, equa.IndexOf("=")), Integer)
        Dim itmAy As Array = ar.ToArray()
        If QY_common.calc(itmAy, equa) Then
            QY_data.errmsg.add(shtName & ": " & n & "行" & indx & "列计算错误.")
        End If
    End Sub
    ''' <summary>
    ''' Reports when a and b differ by more than 0.01; for example, 2000.005 against 2000 passes.
    ''' line is the row's serial number, not its sheet row.
    ''' </summary>
    Public Shared Sub equalRlt(ByRef a As Double, ByVal b As Double, ByVal line As Integer, ByVal colm As Integer)
        If Math.Abs(a - b) > 0.01 Then
            QY_data.errmsg.add(shtName & ": " & line & "行" & colm & "列计算错误")
        End If
    End Sub
    Public Shared Sub closeConn()
        ' Resets cTable too, so no collected state carries over to the next openConn.
        cn.Close()
        cTable = New Collection
    End Sub
End Class
