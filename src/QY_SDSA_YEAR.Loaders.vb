Imports ADODB

Partial Public Class QY_SDSA_YEAR

    ' Reads the sheet titled title: each row whose column A (行次) is numeric becomes
    ' {行次, columns C onward (cols of them)}, keyed by 行次 and in sheet order, since the checks
    ' also read rows by position. The rows go to QY_data.cwbb under the sheet's table code and
    ' become Sheets, which ValidateFormula reads.
    Private Shared Function loadSheet(ByVal title As String, ByVal name As String, ByVal cols As Integer) As Collection
        Dim rs As ADODB.Recordset = QY_common.getSheetData(Connection, title)
        Dim sbhead As New ArrayList
        Dim j As Integer
        shtName = name
        Sheets = New Collection
        While Not rs.EOF
            If IsNumeric(rs.Fields(0).Value) Then
                Dim tmpd As New ArrayList
                tmpd.Add(rs.Fields(0).Value.ToString)
                For j = 2 To cols + 1
                    tmpd.Add(changeStr(rs.Fields(j).Value))
                Next
                Sheets.Add(tmpd, tmpd(0))
            End If
            rs.MoveNext()
        End While
        rs.Close()
        sbhead.Add(cTable(title))
        sbhead.Add(Sheets)
        QY_data.cwbb.add(sbhead)
        Return Sheets
    End Function

    Public Shared Sub SB_QYFB09_ZBA()
        loadSheet("主表", ZBname, 1)
    End Sub
    Public Shared Sub SB_QYFB09_FBA01_1()
        loadSheet("收入明细表", FB1_1name, 1)
    End Sub
    Public Shared Sub SB_QYFB09_FBA01_2()
        loadSheet("金融企业收入明细表", FB1_2name, 1)
    End Sub
    Public Shared Sub SB_QYFB09_FBA01_3()
        loadSheet("事业单位收入明细表", FB1_3name, 1)
    End Sub
    Public Shared Sub SB_QYFB09_FBA02_1()
        loadSheet("成本费用明细表", FB2_1name, 1)
    End Sub
    Public Shared Sub SB_QYFB09_FBA02_2()
        loadSheet("金融企业成本费用明细表", FB2_2name, 1)
    End Sub
    Public Shared Sub SB_QYFB09_FBA02_3()
        loadSheet("事业单位支出明细表", FB2_3name, 1)
    End Sub
    Public Shared Sub SB_QYFB09_FBA03()
        loadSheet("纳税调整明细表", FB3name, 4)
    End Sub
    Public Shared Sub SB_QYFB09_FBA04()
        loadSheet("弥补亏损明细表", FB4name, 11)
    End Sub
    Public Shared Sub SB_QYFB09_FBA05()
        loadSheet("税收优惠明细表", FB5name, 1)
    End Sub
    Public Shared Sub SB_QYFB09_FBA07()
        loadSheet("以公允价值计量调整表", FB7name, 5)
    End Sub
    Public Shared Sub SB_QYFB09_FBA08()
        loadSheet("广告费纳税调整表", FB8name, 1)
    End Sub
    Public Shared Sub SB_QYFB09_FBA09()
        loadSheet("资产折旧纳税调整表", FB9name, 7)
    End Sub

    Public Shared Sub SB_QYFB09_FBA06()
        ' Item 1 of a row is a flag column, items 2 to 18 are form columns 1 to 17 (the checks
        ' name item k "k-1列"). Row 1 then gets the totals of form columns 1 to 17 as items 19 to
        ' 35, the positions checkSB_QYFB09_ZBA and checkSB_QYFB09_FBA06 read.
        Dim fb6 As Collection = loadSheet("境外所得税抵免明细表", FB6name, 18)
        Dim dblrlt As Double
        isFB6Null = (0 = fb6.Count)
        If isFB6Null Then Exit Sub
        For j As Integer = 2 To 18
            dblrlt = 0
            For Each row In fb6
                dblrlt = dblrlt + Val(row(j))
            Next
            fb6(1).Add(CStr(dblrlt))
        Next
    End Sub

    ' Line formulas of the general income and cost schedules (附表一(1), 附表二(1)); the
    ' financial and public institution variants get none.
    Public Shared Sub checkSB_QYFB09_FB01()
        If -1 = Array.IndexOf(QY_data.info, "SB_QYFB09_FBA01_1") Then Exit Sub
        Sheets = SubTable1
        shtName = FB1_1name
        For Each equa In New String() {"1=2+13", "2=3+8", "3=4:7", "8=9:12", "13=14:16", "17=18:26"}
            ValidateFormula(equa)
        Next
    End Sub

    Public Shared Sub checkSB_QYFB09_FB02()
        If -1 = Array.IndexOf(QY_data.info, "SB_QYFB09_FBA02_1") Then Exit Sub
        Sheets = SubTable2
        shtName = FB2_1name
        For Each equa In New String() {"1=2+7+12", "2=3:6", "7=8:11", "12=13:15", "16=17:24", "25=26:28"}
            ValidateFormula(equa)
        Next
    End Sub

    ' The cells checkSB_QYFB09_FB03 leaves out of its totals and rules ("*" on the form) must
    ' be 0: column 3 of rows 6, 12, 14-18 and 55-57, column 4 of rows 2-4, 13, 53 and of the
    ' rows whose negative difference is not moved to column 4.
    Public Shared Sub equal_FB03_ZERO()
        For Each c In New Integer()() {New Integer() {3, 6, 12, 14, 15, 16, 17, 18, 55, 56, 57}, New Integer() {4, 2, 3, 4, 13, 23, 24, 25, 26, 28, 30, 34, 35, 53}}
            For i As Integer = 1 To c.Length - 1
                If Math.Abs(Val(Fb3Sheet(c(i))(c(0)))) > dbl_diff Then
                    QY_data.errmsg.add(FB3name & c(i) & "行" & c(0) & "列应为0")
                End If
            Next
        Next
    End Sub

    ' Item k of ar is form column k, since item 0 is the row key.
    Public Shared Sub equalRlt(ByRef ar As ArrayList, ByVal equa As String, ByVal line As Integer)
        If QY_common.calc(ar.ToArray, equa) Then
            QY_data.errmsg.add(shtName & line & "行" & equa.Substring(0, equa.IndexOf("=")) & "列计算错误.")
        End If
    End Sub

End Class
