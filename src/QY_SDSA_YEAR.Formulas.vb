' Reads two tax-adjustment worksheets through ADODB recordsets into keyed collections of string
' rows, adds derived total rows, and pushes each sheet onto QY_data.cwbb as a title followed by
' its rows. Cell text passes through changeStr, which turns blanks, dashes and stars into "0" and
' logs non-numeric text under the sheet name in shtName, so the fill routines set shtName before
' they read any cell. ValidateFormula and equalRlt check row arithmetic in Sheets against the
' tolerance dbl_diff. checkSB_QYFB09_FBA05 compares fixed cells across two other sheets. Every
' check reports by adding text to QY_data.errmsg.
Imports ADODB

Partial Public Class QY_SDSA_YEAR

    Public Shared Sub FillImpairmentAdjustment()
        Dim rs As ADODB.Recordset
        Dim sbhead As ArrayList = New ArrayList
        Dim sheetTitle As String = "减值准备纳税调整表"
        Dim i, j As Integer
        Dim cell As String
        Dim dblrlt As Double

        shtName = FB10name
        sbhead.Add(cTable(sheetTitle))
        rs = QY_common.getSheetData(Connection, sheetTitle)
        Dim irow() As Integer = {0}
        ' The loop reads exactly 20 records without testing EOF, so the recordset must hold that
        ' many. Only i = 6 to 21 (records 5 to 20, 16 rows) are kept.
        i = 2
        Dim fb10 As New Collection
        While i <= 21
            If i >= 6 Then
                Dim tmpd As New ArrayList
                ' Field 0 becomes the key. Collection.Add throws on a duplicate key, and the
                ' totals below need these keys to be "1" to "16".
                cell = rs.Fields(0).Value.ToString
                tmpd.Add(cell)
                For j = 2 To 6
                    tmpd.Add(changeStr(rs.Fields(j).Value))
                Next
                fb10.Add(tmpd, cell)
                equalRlt(tmpd, "5=3-2", i - 5)
            End If
            i = i + 1
            rs.MoveNext()
        End While
        rs.Close()
        dblrlt = 0
        Dim rlt As New ArrayList
        rlt.Add("17")
        ' Row "17" sums each of the five value columns over rows "1" to "16". For example, 100 and
        ' 50 in column 1 of rows 1 and 2, with zeros elsewhere, give "150".
        For j = 1 To 5
            For i = 1 To 16
                dblrlt = dblrlt + Val(fb10.Item(CStr(i)).Item(j))
            Next
            rlt.Add(CStr(dblrlt))
            dblrlt = 0
        Next
        fb10.Add(rlt, "17")
        sbhead.Add(fb10)
        QY_data.cwbb.add(sbhead)
    End Sub
    Public Shared Sub FillEquityInvestmentIncome()
        Dim rs As ADODB.Recordset
        Dim sbhead As ArrayList = New ArrayList
        Dim sheetTitle As String = "股权投资所得明细表"
        Dim i, j As Integer
        Dim cell As String
        Dim FBA09 As Collection
        shtName = FB11name
        sbhead.Add(cTable(sheetTitle))
        Dim bisHeader As Boolean
        Dim iqcco As Double
        rs = QY_common.getSheetData(Connection, sheetTitle)
        ' irow holds only 0, so the inner loop runs once per record with icol = 0.
        Dim irow() As Integer = {0}
        i = 2
        FBA09 = New Collection
        ' bisHeader stays True until the total row. Numeric rows before it are detail rows;
        ' numeric rows after it become f-prefixed summary rows.
        bisHeader = True

        While Not rs.EOF
            ' With i starting at 2, reading begins at the sixth record and runs to EOF.
            If i >= 7 Then
                For Each icol In irow
                    Dim tmpd As ArrayList
                    If IsDBNull(rs.Fields(0).Value) Then Continue For


                    If "合计" = rs.Fields(0).Value.ToString Then
                        ' If no detail row came first, a placeholder row "1" with 16 zeros is
                        ' added. Otherwise the detail row keyed "1" receives the totals below.
                        If 0 = FBA09.Count Then
                            Dim qc As New ArrayList
                            qc.Add("1")
                            For j = 1 To 16
                                qc.Add("0")
                            Next
                            FBA09.Add(qc, "1")
                        End If
                        bisHeader = False
                    End If
                    If IsNumeric(rs.Fields(0).Value) Then
                        tmpd = New ArrayList
                        If bisHeader Then
                            cell = rs.Fields(icol).Value.ToString
                            tmpd.Add(cell)
                            tmpd.Add(rs.Fields(1).Value.ToString)
                            For j = 2 To 16
                                tmpd.Add(changeStr(rs.Fields(j).Value))
                            Next
                            ' Detail rows hold the key, the name text at index 1, and converted
                            ' fields 2 to 16 at indexes 2 to 16.
                            FBA09.Add(tmpd, cell)
                            equalRlt(tmpd, "6=7+14", i - 7)
                            equalRlt(tmpd, "10=7-8-9", i - 7)
                            equalRlt(tmpd, "14=11-12", i - 7)
                            equalRlt(tmpd, "15=11-13", i - 7)
                            equalRlt(tmpd, "16=14-15", i - 7)
                        Else
                            '以f开头存储序号为的行数
                            cell = "f" + rs.Fields(icol).Value.ToString
                            ' Summary rows keep fields 2, 3, 5, 6 and 8 at indexes 1 to 5.
                            tmpd.Add(cell)
                            tmpd.Add(changeStr(rs.Fields(icol + 2).Value))
                            tmpd.Add(changeStr(rs.Fields(icol + 3).Value))
                            tmpd.Add(changeStr(rs.Fields(icol + 5).Value))
                            tmpd.Add(changeStr(rs.Fields(icol + 6).Value))
                            tmpd.Add(changeStr(rs.Fields(icol + 8).Value))
                            FBA09.Add(tmpd, cell)
                        End If

                    End If
                Next
            End If
            i = i + 1
            rs.MoveNext()
        End While
        rs.Close()
        iqcco = 0
        ' Each column sum covers only numeric-keyed rows, which leaves out the f rows, and is
        ' appended to row "1". Appending does not disturb later reads, because indexes 2 to 16
        ' already exist.
        For j = 2 To 16
            For Each row In FBA09

                If IsNumeric(row.Item(0)) Then iqcco = iqcco + Val(row.Item(j))
            Next
            FBA09("1").add(iqcco)
            iqcco = 0
        Next
        Dim f345 As Double = 0
        For i = 1 To 5
            For j = 1 To 5
                ' Rows f1 to f5 must all exist. Their values are appended to row "1", and each row
                ' is then removed.
                FBA09("1").add(FBA09("f" + CStr(i)).Item(j))
            Next
            If i = 1 Then
                ' Example: f1 holds 10 at index 4 and 3 at index 5, and f2 to f5 hold 1 at index
                ' 4. Then f345 = 3 + 10 + 4 = 17.
                f345 = f345 + FBA09("f" + CStr(i)).Item(5)
            End If
            f345 = f345 + FBA09("f" + CStr(i)).Item(4)
            FBA09.Remove("f" + CStr(i))
        Next
        FBA09("1").add(CStr(f345))
        ' Row "1" has gained 15 + 25 + 1 = 41 values, so every later row gets 41 zeros to keep the
        ' row lengths equal.
        For j = 2 To FBA09.Count
            For i = 1 To 41
                FBA09(j).add("0")
            Next
        Next
        sbhead.Add(FBA09)
        QY_data.cwbb.add(sbhead)
    End Sub

    Public Shared Sub CheckFormulaRows()
        Dim i As Double = 0
        Dim icol(0) As Integer
        icol(0) = 1
        ' The array holds only 1, so both formulas are checked in column 1.
        For Each c As Integer In icol
            ValidateFormula("11=8:10", c)
            ValidateFormula("13=11-12", c)
        Next
    End Sub

    ''' <summary>
    ''' Returns trimmed numeric text with commas removed, so " 1,234.50" gives "1234.50". DBNull, an
    ''' em dash, "*" or blank give "0". Other non-numeric text logs an error and also gives "0".
    ''' </summary>
    Public Shared Function changeStr(ByVal str As Object) As String
        Dim rtS As String
        If IsDBNull(str) Then
            rtS = "0"
        ElseIf Trim(str.ToString()) = "—" Or Trim(str.ToString()) = "*" Or Trim(str.ToString()) = "" Then
            rtS = "0"
        Else
            rtS = str.ToString.Replace(",", "")
        End If
        If Not IsNumeric(rtS) Then
            QY_data.errmsg.add(shtName + "中存在非数字字符.")
            rtS = "0"
        End If
        Return Trim(rtS)
    End Function

    ''' <summary>
    ''' Returns the value's text, or the marker "空值" for DBNull, with no numeric check.
    ''' </summary>
    Public Shared Function checkStr(ByVal str As Object) As String
        Dim rtS As String
        If IsDBNull(str) Then
            rtS = "空值"
        Else
            rtS = str.ToString
        End If
        Return rtS
    End Function


    ''' <summary>
    ''' Looks up rows a and b of Sheets by number as key and logs when column n differs by more than
    ''' dbl_diff.
    ''' </summary>
    Public Shared Sub equalRlt(ByVal a As Integer, ByVal b As Integer, Optional ByVal n As Integer = 1)
        If Math.Abs(Val(Sheets.Item(CStr(a)).Item(n)) - Val(Sheets.Item(CStr(b)).Item(n))) > dbl_diff Then
            QY_data.errmsg.add(shtName + CStr(a) + "行与 " + CStr(b) + "行的" + CStr(n) + "列不相等")
        End If
    End Sub


    ''' <summary>
    ''' Parses "target=expression", where the expression is row keys joined by + and -, or a range
    ''' "start:end". equa must contain "=", or Substring gets -1 and throws.
    ''' </summary>
    Public Shared Sub ValidateFormula(ByVal equa As String, Optional ByVal n As Integer = 1)
        Dim dblR As Double
        Dim iTmp As Integer
        Dim i As Integer
        Dim SubcellName As String
        Dim dblRR As Double
        Dim str As String = ""
        Dim cellName As String = ""
        Dim icurrpos As Integer = 0
        Dim c() As Char
        i = 0
        '-1 indicates the delimiter not in the string
        iTmp = equa.IndexOf("="c)
        '''''''''''''''''''cell name
        SubcellName = equa.Substring(0, iTmp)
        ''''''''''''''''''first fomular pos
        icurrpos = iTmp + 1
        dblR = 0
        dblRR = 0
        If -1 = equa.IndexOf(":") Then
            Dim fomularList As ArrayList = New ArrayList
            Dim cellNameList As ArrayList = New ArrayList
            ' The trailing "-" closes the last operand during the scan; the extra sign it adds is
            ' never read.
            equa = equa + "-"
            c = equa.ToCharArray
            ' The first operand has no sign of its own, so "+" is seeded and sign i pairs with
            ' operand i.
            fomularList.Add("+")
            ' Trace of "13=11-12": equa becomes "13=11-12-". The signs at 5 and 8 close "11" and
            ' "12", so the result is row 11 minus row 12.
            For i = iTmp + 2 To (equa.Length - 1)
                If "+".Equals(equa.Substring(i, 1)) Or "-".Equals(equa.Substring(i, 1)) Then
                    fomularList.Add(equa.Substring(i, 1))
                    cellNameList.Add(equa.Substring(icurrpos, i - icurrpos))
                    icurrpos = i + 1
                End If
            Next
            For i = 0 To cellNameList.Count - 1
                If fomularList(i) = "+" Then
                    dblR = dblR + Val((Sheets.Item(cellNameList(i))).Item(n))
                Else
                    dblR = dblR - Val((Sheets.Item(cellNameList(i))).Item(n))
                End If
            Next
            ' dblRR keeps the computed value for the message, and dblR becomes the gap from the
            ' target.
            dblRR = dblR

            dblR = dblR - Val((Sheets.Item(SubcellName)).Item(n))


        Else
            Dim start As Integer
            Dim icurrName As Integer
            Dim stcell As String
            ' For an f-prefixed target the bounds skip the "f", so "f9=f1:f5" sums f1 to f5.
            ' Without it, "11=8:10" sums rows 8 to 10.
            If SubcellName.Contains("f") Then
                start = CInt(equa.Substring(iTmp + 2, equa.IndexOf(":") - iTmp - 2))
                icurrName = CInt(equa.Substring(equa.IndexOf(":") + 2, equa.Length - equa.IndexOf(":") - 2))
            Else
                start = CInt(equa.Substring(iTmp + 1, equa.IndexOf(":") - iTmp - 1))
                icurrName = CInt(equa.Substring(equa.IndexOf(":") + 1, equa.Length - equa.IndexOf(":") - 1))
            End If
            For i = start To icurrName
                ' Rows absent from Sheets are skipped and count as zero.
                If Sheets.Contains(If(SubcellName.Contains("f"), "f", "") + CStr(i)) Then
                    If SubcellName.Contains("f") Then
                        stcell = "f" + CStr(i)
                    Else
                        stcell = CStr(i)
                    End If
                    dblR = dblR + Val((Sheets.Item(stcell)).Item(n))
                End If
            Next
            dblRR = dblR
            dblR = dblR - Val((Sheets.Item(SubcellName)).Item(n))
        End If
        If Math.Abs(dblR) > dbl_diff Then
            str = shtName + SubcellName + "行" + CStr(n) + "列: 计算错误:" + CStr(dblRR)
            QY_data.errmsg.add(str)
        End If
    End Sub

    Public Shared Sub checkSB_QYFB09_FBA05()
        ' Pairs column 1 of Fb5Sheet rows 1, 6, 9, 14 and 39 with column 4 of Fb3Sheet rows 15,
        ' 16, 39, 17 and 18.
        If Math.Abs(Val(Fb5Sheet.Item(1).Item(1)) - Val(Fb3Sheet.Item(15).Item(4))) > dbl_diff Then
            QY_data.errmsg.add(FB3name + "15行4列和" + FB5name + "1行对应值不等")
        End If
        If Math.Abs(Val(Fb5Sheet.Item(6).Item(1)) - Val(Fb3Sheet.Item(16).Item(4))) > dbl_diff Then
            QY_data.errmsg.add(FB3name + "16行4列和" + FB5name + "6行对应值不等")
        End If
        If Math.Abs(Val(Fb5Sheet.Item(9).Item(1)) - Val(Fb3Sheet.Item(39).Item(4))) > dbl_diff Then
            QY_data.errmsg.add(FB3name + "39行4列和" + FB5name + "9行对应值不等")
        End If
        If Math.Abs(Val(Fb5Sheet.Item(14).Item(1)) - Val(Fb3Sheet.Item(17).Item(4))) > dbl_diff Then
            QY_data.errmsg.add(FB3name + "17行4列和" + FB5name + "14行对应值不等")
        End If
        If Math.Abs(Val(Fb5Sheet.Item(39).Item(1)) - Val(Fb3Sheet.Item(18).Item(4))) > dbl_diff Then
            QY_data.errmsg.add(FB3name + "18行4列和" + FB5name + "39行对应值不等")
        End If
    End Sub

End Class
