' Reads three fixed-layout personal income tax sheets from a workbook through ADODB and turns each
' one into lists of values queued with a form code. Each Export method opens the shared connection
' and sets the shared sheet name. It then walks the recordset with a counter that starts at 2 and
' appends each row's cells to an ArrayList, so every value's index depends on all earlier appends.
' Lookups turn labels into codes, bad input is reported to QY_data.errmsg instead of being thrown,
' and equalRlt checks the form's arithmetic. The connection is closed in Finally, and because cn
' and shtName are shared, the methods must run one at a time.
Imports ADODB
Public Class TaxDeclarationExporter
    Private Shared cn As Connection
    Private Shared oRst As Recordset
    Private Shared lArray As Array
    ''' <summary>
    ''' Set by each export method and used as the prefix of every error message, including those
    ''' from changeStr and equalRlt.
    ''' </summary>
    Private Shared shtName As String
    Private Shared dblDiff = 0.01
    ''' <summary>
    ''' Supplies the TaxCollectionTypes and _htGj lookup tables that turn sheet text into codes.
    ''' </summary>
    Private Shared cnst = New constModel
    Public Shared Sub openConn(ByVal filePath As String)
        ' Replaces any previously stored connection; closeConn closes whichever one is stored at
        ' that point.
        cn = OpenFile.getConnection(filePath, True)
    End Sub

    Public Shared Sub ExportContractLeaseTax(ByVal filePath As String)

        Try
            openConn(filePath)
            Dim constModel As New constModel
            Dim lineNum As Integer, listsheet As String
            Dim sub1 As ArrayList
            Dim t_sheet As Collection
            Dim oRst As ADODB.Recordset
            Dim regex As System.Text.RegularExpressions.Regex
            Dim jc As Integer
            Dim sheetData As ArrayList
            sheetData = New ArrayList
            shtName = "承包承租个税"
            ' sheetData holds the form code at index 0 and, once reading finishes, the collection
            ' of records at index 1.
            sheetData.Add("SB_GRCBJYB")
            oRst = QY_common.getSheetData(cn, shtName)
            ' The counter tracks sheet row numbers, so the first record read is treated as row 2.
            lineNum = 2
            t_sheet = New Collection
            sub1 = New ArrayList
            listsheet = "1"
            sub1.Add(listsheet)
            ' Matches a signed scientific-notation string such as "+1.5E+05", meaning the cell
            ' holds a number Excel reformatted; such values are reported but still kept.
            regex = New System.Text.RegularExpressions.Regex("^[+-]\d\.\d+[eE][+-]\d+$")
            ' Reads rows 2 to 17; rows 2 and 8 contribute nothing.
            Do While Not (oRst.EOF Or lineNum > 17)

                If lineNum > 2 Then
                    If lineNum < 7 Then
                        ' Rows 3–6 hold two label/value pairs, with labels in columns 0 and 2 and
                        ' values in columns 1 and 3. With all labels present, sub1 gets: row 3 →
                        ' 1, 2 (postcode); row 4 → 3 (certificate code), 4 (phone); row 5 → 5
                        ' (certificate number), 6 (bank account); row 6 → 7, 8.
                        For Each jc In {0, 2}
                            If (lineNum = 4 And 0 = jc) Then
                                If (cnst.TaxCollectionTypes.contains(oRst.Fields(jc + 1).Value.ToString)) Then
                                    sub1.Add(cnst.TaxCollectionTypes(oRst.Fields(jc + 1).Value.ToString))
                                Else
                                    QY_data.errmsg.add(shtName & ": 证照类型有误.")
                                    sub1.Add("")
                                End If
                            ElseIf (lineNum = 3 And 2 = jc) Then
                                If regex.Matches(oRst.Fields(jc + 1).Value.ToString).Count = 1 Then
                                    QY_data.errmsg.add(shtName & ": 邮编输入有误.")
                                    sub1.Add(oRst.Fields(jc + 1).Value.ToString)
                                Else
                                    ' Accepts an empty cell, or exactly six characters that
                                    ' IsNumeric accepts, such as "100000".
                                    If ("".Equals(oRst.Fields(jc + 1).Value.ToString) Or (6 = oRst.Fields(jc + 1).Value.ToString.Length And IsNumeric(oRst.Fields(jc + 1).Value))) Then
                                        sub1.Add(oRst.Fields(jc + 1).Value.ToString)
                                    Else
                                        QY_data.errmsg.add(shtName & ": 邮编输入有误.")
                                        sub1.Add("")
                                    End If
                                End If
                            ElseIf (lineNum = 4 And 2 = jc) Then
                                If regex.Matches(oRst.Fields(jc + 1).Value.ToString).Count = 1 Then
                                    QY_data.errmsg.add(shtName & ": 电话号码输入有误.")
                                    sub1.Add(oRst.Fields(jc + 1).Value.ToString)
                                Else
                                    If (18 >= oRst.Fields(jc + 1).Value.ToString.Length) Then
                                        sub1.Add(oRst.Fields(jc + 1).Value.ToString)
                                    Else
                                        QY_data.errmsg.add(shtName & ": 电话号码输入有误.")
                                        sub1.Add("")
                                    End If
                                End If
                            ElseIf (lineNum = 5 And 2 = jc) Then
                                If regex.Matches(oRst.Fields(jc + 1).Value.ToString).Count = 1 Then
                                    QY_data.errmsg.add(shtName & ": 银行账号输入有误.")
                                    sub1.Add(oRst.Fields(jc + 1).Value.ToString)
                                Else
                                    If (18 >= oRst.Fields(jc + 1).Value.ToString.Length) Then
                                        sub1.Add(oRst.Fields(jc + 1).Value.ToString)
                                    Else
                                        QY_data.errmsg.add(shtName & ": 银行账号输入有误.")
                                        sub1.Add("")
                                    End If
                                End If
                            Else
                                ' A value is appended only when its label cell is not null, so a
                                ' missing label shifts every later index down by one.
                                If IsDBNull(oRst.Fields(jc).Value) Then
                                Else
                                    sub1.Add(oRst.Fields(jc + 1).Value.ToString)
                                End If
                            End If
                        Next
                    ElseIf (lineNum = 7) Then
                        ' Row 7 lands at index 9.
                        sub1.Add(CommonData.dateFormat(oRst.Fields(1)))
                    ElseIf (lineNum > 8) Then
                        ' Rows 9–17 land at indices 10–18, normalised to numeric strings.
                        sub1.Add(changeStr(oRst.Fields(2).Value.ToString))
                    End If
                End If
                lineNum += 1
                oRst.MoveNext()
            Loop
            oRst.Close()

            ' If the sheet has too few rows, this indexing throws; the exception propagates after
            ' Finally has closed the connection.
            If sub1.Item(3) = "10" Then
                If Not CommonData.isID(sub1(5)) Then
                    QY_data.errmsg.add(shtName & ": 身份证的证照号码有误.")
                End If
            End If

            t_sheet.Add(sub1, listsheet)
            ' Index 12 (row 11) must equal row 9 minus row 10, for example 5000 − 1200 = 3800; the
            ' last argument is the row number reported.
            equalRlt(Val(sub1(12)), Val(sub1(10)) - Val(sub1(11)), 3)
            ' Index 15 must equal index 12 × index 13 − index 14, for example 3800 × 0.2 − 0 =
            ' 760.
            equalRlt(Val(sub1(15)), Val(sub1(12)) * Val(sub1(13)) - Val(sub1(14)), 15)
            sheetData.Add(t_sheet)

            QY_data.cwbb.add(sheetData)
        Catch ex As Exception
            Throw ex
        Finally
            closeConn()
        End Try


    End Sub

    Public Shared Sub ExportInvestorAuditedTax(ByVal filePath As String)

        Try
            openConn(filePath)
            Dim constModel As New constModel
            Dim lineNum As Integer, listsheet As String
            Dim sub1 As ArrayList
            Dim t_sheet As Collection
            Dim oRst As ADODB.Recordset
            Dim i As Integer
            Dim sheetData As ArrayList
            Dim hashSet As Collection
            Dim CZZRrow As ArrayList
            Dim i_YJf As Object
            Dim il As Integer
            sheetData = New ArrayList
            shtName = "投资者个税（查账）"
            sheetData.Add("SB_SJTGSDBC")
            oRst = QY_common.getSheetData(cn, shtName)
            lineNum = 2

            ' Keyed by business type text, with the code as the item; used for column 4 of row 4.
            hashSet = New Collection

            hashSet.Add("01", "独资企业")
            hashSet.Add("02", "合伙企业")
            hashSet.Add("03", "个体工商户")

            t_sheet = New Collection

            sub1 = New ArrayList
            CZZRrow = New ArrayList

            listsheet = "1"

            ' It ends at the first row after 48 whose column 1 is empty, or at the end of the sheet.
            Do While Not (oRst.EOF OrElse (lineNum > 48 And oRst.Fields(1).Value.ToString = ""))
                ' Index 0 is the record key "1".
                If lineNum = 2 Then
                    sub1.Add(listsheet)
                End If
                If lineNum < 5 Then
                    ' Row 2 gives index 1 (certificate code) and index 2 (certificate number). Row
                    ' 3 gives indices 3 and 4. Row 4 gives index 5 (nationality code) and index 6
                    ' (business type code). Row 5 is skipped.
                    If lineNum = 2 Then
                        If (cnst.TaxCollectionTypes.contains(oRst.Fields(1).Value.ToString)) Then
                            sub1.Add(cnst.TaxCollectionTypes(oRst.Fields(1).Value.ToString))
                        Else
                            QY_data.errmsg.add(shtName & ": 身份证照类型有误.")
                            sub1.Add("")
                        End If
                        sub1.Add(oRst.Fields(4).Value.ToString)
                    ElseIf lineNum = 4 Then
                        If (cnst._htGj.contains(oRst.Fields(1).Value.ToString)) Then
                            sub1.Add(cnst._htGj(oRst.Fields(1).Value.ToString))
                        Else
                            QY_data.errmsg.add(shtName & ": 国籍有误.")
                            sub1.Add("")
                        End If
                        If hashSet.Contains(oRst.Fields(4).Value.ToString) Then
                            sub1.Add(hashSet(oRst.Fields(4).Value.ToString))
                        Else
                            QY_data.errmsg.add(shtName & ": 经营类型有误.")
                            sub1.Add("")
                        End If

                    Else
                        sub1.Add(oRst.Fields(1).Value.ToString)
                        sub1.Add(oRst.Fields(4).Value.ToString)
                    End If
                ElseIf lineNum > 5 And lineNum < 42 Then
                    sub1.Add(changeStr(oRst.Fields(2).Value.ToString))
                    If lineNum < 39 Then
                        CZZRrow.Add(changeStr(oRst.Fields(5).Value.ToString))
                    End If
                ElseIf lineNum = 42 Then
                    ' The buffered values become indices 43–75, so index 43+k holds column 5 of
                    ' row 6+k.
                    For Each i_YJf In CZZRrow
                        sub1.Add(i_YJf)
                    Next
                ElseIf lineNum > 42 And lineNum < 46 Then
                    ' Rows 43–45 fill indices 76–78; rows 46 and 47 are ignored.
                    sub1.Add(changeStr(oRst.Fields(1).Value.ToString))
                ElseIf lineNum = 48 Then
                    ' Row 48 fills indices 79–81.
                    sub1.Add(oRst.Fields(1).Value.ToString)
                    sub1.Add(changeStr(oRst.Fields(3).Value.ToString))
                    sub1.Add(changeStr(oRst.Fields(4).Value.ToString))
                    If sub1.Item(1) = "10" Then
                        If Not CommonData.isID(sub1(2)) Then
                            QY_data.errmsg.add(shtName & "身份证的证照号码有误.")
                        End If
                    End If
                    il = 6
                    ' Index 12 (row 11) must equal row 6 minus rows 7 through 10; the other checks
                    ' use the same offset.
                    equalRlt(Val(sub1(il + 6)), Val(sub1(il + 1)) - Val(sub1(il + 2)) - Val(sub1(il + 3)) - Val(sub1(il + 4)) - Val(sub1(il + 5)), 6)
                    equalRlt(Val(sub1(il + 18)), Val(sub1(il + 12)) + Val(sub1(il + 13)) + Val(sub1(il + 14)) + Val(sub1(il + 15)) + Val(sub1(il + 16)) - Val(sub1(il + 17)), 18)
                    ' Index 25 must equal the sum of column 5 of rows 7, 20 and 31 (indices 44, 57
                    ' and 68).
                    equalRlt(Val(sub1(il + 19)), Val(sub1(il + 38)) + Val(sub1(il + 51)) + Val(sub1(il + 62)), 19)
                    ' Index 26 must equal the sum of column 5 of rows 35–38 (indices 72–75).
                    equalRlt(Val(sub1(il + 20)), Val(sub1(il + 66)) + Val(sub1(il + 67)) + Val(sub1(il + 68)) + Val(sub1(il + 69)), 20)
                    equalRlt(Val(sub1(il + 21)), Val(sub1(il + 18)) + Val(sub1(il + 19)) - Val(sub1(il + 20)), 21)

                    ' The first record is added only here, so if the sheet ends before row 48,
                    ' t_sheet stays empty.
                    t_sheet.Add(sub1, listsheet)
                ElseIf lineNum > 48 Then
                    ' Each later row becomes its own record keyed lineNum − 47 (row 49 → "2"). The
                    ' 78 blanks place its three values at indices 79–81, matching row 48.
                    sub1 = New ArrayList
                    listsheet = CStr(lineNum - 47)
                    sub1.Add(listsheet)
                    For i = 1 To 78
                        sub1.Add("")
                    Next
                    sub1.Add(oRst.Fields(1).Value.ToString)
                    sub1.Add(changeStr(oRst.Fields(3).Value.ToString))
                    sub1.Add(changeStr(oRst.Fields(4).Value.ToString))
                    t_sheet.Add(sub1, listsheet)
                End If
                lineNum += 1
                oRst.MoveNext()
            Loop
            oRst.Close()

            sheetData.Add(t_sheet)
            QY_data.cwbb.add(sheetData)
        Catch ex As Exception
            Throw ex
        Finally
            closeConn()
        End Try

    End Sub

    Public Shared Sub ExportInvestorDeemedTax(ByVal filePath As String)

        Try
            openConn(filePath)
            Dim constModel As New constModel
            Dim lineNum As Integer, listsheet As String
            Dim sub1 As ArrayList
            Dim t_sheet As Collection
            Dim oRst As ADODB.Recordset
            Dim i As Integer
            Dim sheetData As ArrayList
            Dim hashSet As Collection
            Dim CZZRrow As ArrayList
            Dim il As Integer
            sheetData = New ArrayList
            shtName = "投资者个税（核定）"
            sheetData.Add("SB_SJTGSDBH")
            oRst = QY_common.getSheetData(cn, shtName)
            lineNum = 2

            hashSet = New Collection
            hashSet.Add("01", "独资企业")
            hashSet.Add("02", "合伙企业")
            hashSet.Add("03", "个体工商户")

            t_sheet = New Collection

            sub1 = New ArrayList
            CZZRrow = New ArrayList

            listsheet = "1"

            ' It ends at the first row after 39 whose column 1 is empty, or at the end of the sheet.
            Do While Not (oRst.EOF OrElse (lineNum > 39 And oRst.Fields(1).Value.ToString = ""))
                If lineNum = 2 Then
                    sub1.Add(listsheet)
                End If
                ' The header layout matches the audited sheet, except that the second value of
                ' each row comes from column 3.
                If lineNum < 5 Then
                    If lineNum = 2 Then
                        If (cnst.TaxCollectionTypes.contains(oRst.Fields(1).Value.ToString)) Then
                            sub1.Add(cnst.TaxCollectionTypes(oRst.Fields(1).Value.ToString))
                        Else
                            QY_data.errmsg.add(shtName & ": 身份证照类型有误.")
                            sub1.Add("")
                        End If
                        sub1.Add(oRst.Fields(3).Value.ToString)
                    ElseIf lineNum = 4 Then
                        If (cnst._htGj.contains(oRst.Fields(1).Value.ToString)) Then
                            sub1.Add(cnst._htGj(oRst.Fields(1).Value.ToString))
                        Else
                            QY_data.errmsg.add(shtName & ": 国籍有误.")
                            sub1.Add("")
                        End If
                        If hashSet.Contains(oRst.Fields(3).Value.ToString) Then
                            sub1.Add(hashSet(oRst.Fields(3).Value.ToString))
                        Else
                            QY_data.errmsg.add(shtName & ": 经营类型有误.")
                            sub1.Add("")
                        End If

                    Else
                        sub1.Add(oRst.Fields(1).Value.ToString)
                        sub1.Add(oRst.Fields(3).Value.ToString)
                    End If
                ElseIf lineNum > 5 And lineNum < 37 Then
                    sub1.Add(changeStr(oRst.Fields(4).Value.ToString))
                ElseIf lineNum = 39 Then
                    ' Row 39 fills indices 38–40.
                    sub1.Add(oRst.Fields(1).Value.ToString)
                    sub1.Add(changeStr(oRst.Fields(2).Value.ToString))
                    sub1.Add(changeStr(oRst.Fields(3).Value.ToString))
                    If sub1.Item(1) = "10" Then
                        If Not CommonData.isID(sub1(2)) Then
                            QY_data.errmsg.add(shtName & "身份证的证照号码有误.")
                        End If
                    End If
                    il = 6
                    ' Index 7 must equal the sum of indices 8–11; index 12 must equal the sum of
                    ' indices 13–19.
                    equalRlt(Val(sub1(il + 1)), Val(sub1(il + 2) + Val(sub1(il + 3)) + Val(sub1(il + 4)) + Val(sub1(il + 5))), 2)
                    equalRlt(Val(sub1(il + 6)), Val(sub1(il + 7) + Val(sub1(il + 8)) + Val(sub1(il + 9)) + Val(sub1(il + 10)) + Val(sub1(il + 11)) + Val(sub1(il + 12)) + Val(sub1(il + 13))), 6)
                    ' Skipped when the base amount is zero; otherwise index 21 must equal index 7
                    ' × index 20.
                    If Val(sub1(il + 1)) <> 0 Then equalRlt(Val(sub1(il + 15)), Val(sub1(il + 1) * Val(sub1(il + 14))), 15)
                    ' For example, index 12 = 900 and rate = 0.1 give 900 / 0.9 × 0.1 = 100 for
                    ' index 22.
                    If Val(sub1(il + 6)) <> 0 Then equalRlt(Val(sub1(il + 16)), Val(sub1(il + 6) / (1 - Val(sub1(il + 14))) * Val(sub1(il + 14))), 16)

                    ' IIf()求值必须把所有参数求出来,对只可用elseif
                    equalRlt(Val(sub1(il + 21)), CDbl(IIf(Val(sub1(il + 15)) <> 0, Val(sub1(il + 15)), Val(sub1(il + 16))) * Val(sub1(il + 17)) + Val(sub1(il + 18)) - Val(sub1(il + 19)) - Val(sub1(il + 20))), 21)
                    ' Index 30 must equal index 27 × index 28 − index 29. Index 35 must equal
                    ' index 30 − index 31 + index 32 − index 33 − index 34.
                    equalRlt(Val(sub1(il + 24)), Val(sub1(il + 21) * Val(sub1(il + 22)) - Val(sub1(il + 23))), 24)
                    equalRlt(Val(sub1(il + 29)), Val(sub1(il + 24) - Val(sub1(il + 25)) + Val(sub1(il + 26)) - Val(sub1(il + 27)) - Val(sub1(il + 28))), 29)
                    ' Index 37 must equal index 7 × index 36.
                    equalRlt(Val(sub1(il + 31)), Val(sub1(il + 1) * Val(sub1(il + 30))), 31)

                    t_sheet.Add(sub1, listsheet)
                ElseIf lineNum > 39 Then
                    sub1 = New ArrayList

                    ' Row 40 is keyed "3"; its 37 blanks put its values at indices 38–40, matching
                    ' row 39.
                    listsheet = CStr(lineNum - 37)
                    sub1.Add(listsheet)
                    For i = 1 To 37
                        sub1.Add("")
                    Next

                    sub1.Add(oRst.Fields(1).Value.ToString)
                    sub1.Add(changeStr(oRst.Fields(2).Value.ToString))
                    sub1.Add(changeStr(oRst.Fields(3).Value.ToString))
                    t_sheet.Add(sub1, listsheet)

                End If
                lineNum += 1
                oRst.MoveNext()
            Loop
            oRst.Close()
            sheetData.Add(t_sheet)

            QY_data.cwbb.add(sheetData)
        Catch ex As Exception
            Throw ex
        Finally
            closeConn()
        End Try

    End Sub

    ''' <summary>
    ''' Returns a numeric string: DBNull, "—", "*" and empty all become "0", and commas are
    ''' stripped, so "1,234.50" becomes "1234.50". Any other non-numeric text is reported and
    ''' becomes "0".
    ''' </summary>
    Public Shared Function changeStr(ByVal str) As String
        Dim ret As String
        If IsDBNull(str) Then
            ret = "0"
        Else
            If str.ToString = "—" Or str.ToString = "*" Then
                ret = "0"
            Else
                ret = str.ToString.Replace(",", "")
            End If
        End If
        If CStr(str) = "" Then
            Return "0"
        End If
        If Not IsNumeric(ret) Then
            QY_data.errmsg.add(shtName & ": 中存在非数字字符.")
            ret = "0"
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Tolerance is 0.01: with a = 760, b = 760.005 passes, but 760.02 logs "&lt;sheet&gt;:
    ''' &lt;line&gt;行计算错误".
    ''' </summary>
    Public Shared Sub equalRlt(ByRef a As Double, ByVal b As Double, ByVal line As Integer)
        If Math.Abs(a - b) > 0.01 Then
            QY_data.errmsg.add(shtName & ": " & line & "行计算错误")
        End If
    End Sub

    ''' <summary>
    ''' Called from every export's Finally, so it runs even when reading fails.
    ''' </summary>
    Public Shared Sub closeConn()
        cn.Close()
    End Sub

End Class
