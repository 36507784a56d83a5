' Reads a property tax return workbook through an ADO connection and turns four of its tables into
' rows for QY_data.cwbb, each entry an ArrayList holding a table code followed by a Collection of
' row lists. openConn must run first and closeConn last. getAll resets the shared totals and row
' collections, reads the summary sheet, the ad-valorem sheet and the rental sheet in that order,
' then builds the exemption detail from the last two. Each reader adds column sums to shared
' totals and logs bad cells to QY_data.errmsg, and getAll then compares summary totals and row
' counts against the detail sheets.
Imports ADODB

Public Class EnterprisePropertyTaxImport

    Private Shared cn As Connection
    Private Shared oRst As Recordset
    Private Shared lArray As Array
    ''' <summary>
    ''' Each reader assigns this before converting any cell, because changeStr and both equalRlt
    ''' overloads read it to name the sheet in their error messages.
    ''' </summary>
    Friend Shared shtName As String

    ''' <summary>
    ''' Rows of the ad-valorem section of the summary sheet, keyed by sequence string; getAll
    ''' compares their count with the ad-valorem sheet's row count.
    ''' </summary>
    Private Shared cCjjz As Collection '从价计征
    ''' <summary>
    ''' Rows of the rental section of the summary sheet, keyed by sequence string; getAll compares
    ''' their count with the rental sheet's row count.
    ''' </summary>
    Private Shared cCzjz As Collection
    Private Shared dblDiff = 0.01
    Private Shared cTable = New Collection
    Private Shared dCjjzFcyz_zb As Double '从价计征房产原值
    ''' <summary>
    ''' The totals ending in _zb are summed from the summary sheet and those without the suffix from
    ''' the two detail sheets; getAll compares them in pairs.
    ''' </summary>
    Private Shared dCjjzCzfcyz_zb As Double
    Private Shared dCjjzJmse_zb As Double
    Private Shared dCzjzYszj_zb As Double '申报租金收入
    Private Shared dCzjzJmse_zb As Double
    Private Shared dCjjzFcyz As Double '从价征收的从价计征房产原值
    Private Shared dCjjzCzfcyz As Double
    Private Shared dCjjzJmse As Double '减免税额
    Private Shared dCzjzYszj As Double '申报租金收入
    Private Shared dCzjzJmse As Double

    ''' <summary>
    ''' Must be called before getAll, since every reader queries through cn.
    ''' </summary>
    Public Shared Sub openConn(ByVal filePath As String)
        cn = OpenFile.getConnection(filePath, True)
    End Sub

    Public Shared Sub getAll()

        ' All state is Shared and survives between calls, so without this reset a second workbook
        ' would add onto the previous totals and duplicate keys.
        cCjjz = New Collection
        cCzjz = New Collection
        dCjjzFcyz_zb = 0
        dCjjzCzfcyz_zb = 0
        dCjjzJmse_zb = 0
        dCzjzYszj_zb = 0
        dCzjzJmse_zb = 0


        dCjjzFcyz = 0
        dCjjzCzfcyz = 0
        dCjjzJmse = 0 '减免税额
        dCzjzYszj = 0 '申报租金收入
        dCzjzJmse = 0
        Dim sbjb As New ArrayList

        ' Each cwbb entry is a two-item list: the table code, then that table's Collection of
        ' rows.
        sbjb.Add("SB_CXSBB_2015_FB10") '房产税纳税申报表
        ' The summary sheet is read first because it alone fills cCjjz, cCzjz and the _zb totals
        ' used by the checks at the end.
        Dim fcastr As Collection = getFcsNsMx()
        If fcastr Is Nothing Then Exit Sub
        sbjb.Add(fcastr)
        QY_data.cwbb.add(sbjb)

        Dim fcs_cjjz As ArrayList '从价计征
        fcs_cjjz = New ArrayList
        fcs_cjjz.Add("SB_CXSBB_2015_FB8")
        Dim fcs_cjjzstr As Collection = getFcs_Cjjz()
        If fcs_cjjzstr Is Nothing Then Exit Sub
        fcs_cjjz.Add(fcs_cjjzstr)
        QY_data.cwbb.add(fcs_cjjz)

        Dim fcs_czjz As ArrayList '从租计征
        fcs_czjz = New ArrayList
        fcs_czjz.Add("SB_CXSBB_2015_FB9")
        Dim fcs_czjzstr As Collection = getFcs_Czjz()
        If fcs_czjzstr Is Nothing Then Exit Sub
        fcs_czjz.Add(fcs_czjzstr)
        QY_data.cwbb.add(fcs_czjz)

        Dim fcs_jmsmx As ArrayList
        fcs_jmsmx = New ArrayList
        fcs_jmsmx.Add("SB_CXSBB_2015_FB13")
        ' The exemption table is built from the two detail collections already read, so it needs
        ' no further sheet access.
        fcs_jmsmx.Add(getFcs_Jmsmx(fcs_cjjzstr, fcs_czjzstr))
        QY_data.cwbb.add(fcs_jmsmx)

        ' Differences up to 0.01 are tolerated: 1000.004 against 1000 passes, 1000.02 against 1000
        ' logs a message.
        If Math.Abs(dCjjzFcyz_zb - dCjjzFcyz) > 0.01 Then
            QY_data.errmsg.add("【房产税纳税申报表】中【从价计征房产税】的【房产原值】与【从价计征房产税申报表】的【房产原值】不等")
        End If
        If Math.Abs(dCjjzCzfcyz_zb - dCjjzCzfcyz) > 0.01 Then
            QY_data.errmsg.add("【房产税纳税申报表】中【从价计征房产税】的【出租房产原值】与【从价计征房产税申报表】的【出租房产原值】不等")
        End If
        If Math.Abs(dCjjzJmse_zb - dCjjzJmse) > 0.01 Then
            QY_data.errmsg.add("【房产税纳税申报表】中【从价计征房产税】的【本期减免税额】与【从价计征房产税申报表】的【月减免税金额】不等")
        End If
        If Math.Abs(dCzjzYszj_zb - dCzjzYszj) > 0.01 Then
            QY_data.errmsg.add("【房产税纳税申报表】中【从租计征房产税】的【本期申报租金收入】与【从租计征房产税申报表】的【申报租金收入】不等")
        End If
        If Math.Abs(dCzjzJmse_zb - dCzjzJmse) > 0.01 Then
            QY_data.errmsg.add("【房产税纳税申报表】中【从租计征房产税】的【本期减免税额】与【从租计征房产税申报表】的【减免税额】不等")
        End If

        ' Row counts are compared separately, since equal totals can still come from a different
        ' number of rows.
        If cCjjz.Count <> fcs_cjjzstr.Count Then
            QY_data.errmsg.add("【房产税纳税申报表】中【从价计征房产税】的申报条数与【从价计征房产税申报表】的申报条数不等")
        End If
        If cCzjz.Count <> fcs_czjzstr.Count Then
            QY_data.errmsg.add("【房产税纳税申报表】中【从租计征房产税】的申报条数与【从组计征房产税申报表】的申报条数不等")
        End If
    End Sub
    ''' <summary>
    ''' Reads the summary sheet in two sections split by the first total row: ad-valorem rows go
    ''' into cCjjz, rental rows into cCzjz, each with sums added to the _zb totals. It returns one
    ''' merged Collection whose row n joins ad-valorem row n and rental row n.
    ''' </summary>
    Private Shared Function getFcsNsMx()
        Dim lst As ArrayList

        Dim row As Integer
        shtName = "房产税纳税申报表"

        Dim oRst As Recordset = QY_common.getSheetData(cn, shtName)
        'row为在EXECL表中的行
        row = 2

        Dim hz As Collection
        hz = New Collection
        Dim isHjFlg As Boolean = False, isJB As Boolean = True
        Dim hjRow As Integer


        Do While Not oRst.EOF
            ' Header rows before row 5 and records with a null column 1 only advance the row
            ' counter.
            If row >= 5 And Not IsDBNull(oRst.Fields(1).Value) Then
                lst = New ArrayList

                If "" = oRst.Fields(1).Value.ToString Then
                    row = row + 1
                    oRst.MoveNext()
                    Continue Do
                End If

                ' On the first total row, hjRow becomes row+1 and three records are skipped; with
                ' the total at row 10, processing resumes at row 13 with the rental flag set.
                If "合计" = oRst.Fields(0).Value.ToString And isHjFlg = False Then
                    isHjFlg = True
                    isJB = False
                    hjRow = row + 1
                    row = row + 3
                    oRst.MoveNext()
                    oRst.MoveNext()
                    oRst.MoveNext()
                    Continue Do
                ElseIf "合计" = oRst.Fields(0).Value.ToString And isHjFlg = True Or "结束" = oRst.Fields(0).Value.ToString Then
                    Exit Do
                End If

                '从价计征
                If Not isHjFlg Then
                    ' Row 5 gives key "1", so keys count data rows from the top of the section.
                    Dim key As String = row - 4
                    lst.Add(key)

                    dCjjzFcyz_zb = dCjjzFcyz_zb + Val(oRst.Fields(2).Value.ToString)
                    dCjjzCzfcyz_zb = dCjjzCzfcyz_zb + Val(oRst.Fields(3).Value.ToString)
                    dCjjzJmse_zb = dCjjzJmse_zb + Val(oRst.Fields(7).Value.ToString)

                    ' Field i is stored at lst(i), so lst(1) is the mapped item code and lst(2) to
                    ' lst(9) are numeric strings.
                    Dim i As Integer = 1
                    Do While i <= 9
                        If i = 1 Then
                            If Not (cons.PropertyTaxItems.Contains(oRst.Fields(i).Value.ToString)) Then
                                QY_data.errmsg.add(shtName & row & "行的应征凭证为空或不存在.")
                                lst.Add("")
                            Else
                                lst.Add(cons.PropertyTaxItems(oRst.Fields(i).Value.ToString))
                            End If
                        Else
                            lst.Add(changeStr(oRst.Fields(i).Value))
                        End If

                        i = i + 1
                    Loop

                    ' Row tax must equal (lst2 − lst3) × lst4 × lst5 / 12; for 1,200,000, 200,000,
                    ' 0.7 and 0.012 that is 700, and a difference over 0.01 is reported against
                    ' column 7.
                    equalRlt(Val(lst(6)), (Val(lst(2)) - Val(lst(3))) * Val(lst(4)) * Val(lst(5)) / 12 * 1, row, 7)
                    ' Column 9 is checked through QY_common.calc using the formula text; equalRlt
                    ' takes 9 from the part before "=".
                    equalRlt(lst, "9=6-7-8", row)
                    cCjjz.Add(lst, key)

                End If
                '从租计征
                If isHjFlg And Not isJB Then

                    ' Continuing the trace above, with hjRow 11 the first rental record at row 13
                    ' gets key "2"; the merge below uses position, not key.
                    Dim key As String = row - hjRow
                    lst.Add(key)
                    dCzjzYszj_zb = dCzjzYszj_zb + Val(oRst.Fields(3).Value.ToString)
                    dCzjzJmse_zb = dCzjzJmse_zb + Val(oRst.Fields(7).Value.ToString)

                    Dim x As Integer = 1
                    ' Fields 2 and 4 are not copied, and the rate is inserted at x = 5, giving lst
                    ' of eight items: key, code, field 3, rate, fields 6 to 9.
                    Do While x <= 9
                        If x = 1 Then
                            If Not cons.PropertyTaxItems.Contains(oRst.Fields(x).Value.ToString) Then
                                QY_data.errmsg.add(shtName & row & "行的应征凭证为空或不存在.")
                                lst.Add("")
                            Else
                                lst.Add(cons.PropertyTaxItems(oRst.Fields(x).Value.ToString))
                            End If

                        ElseIf x = 5 Then
                            ' The rate is looked up by "07" plus the item code and falls back to
                            ' "0.12" when no rate is listed.
                            If cons.TaxItemRates.Contains("07" & lst(1)) Then
                                lst.Add(cons.TaxItemRates("07" & lst(1)))
                            Else
                                lst.Add("0.12")
                            End If

                        ElseIf 3 = x Or 6 = x Or 7 = x Or 8 = x Or 9 = x Then
                            lst.Add(changeStr(oRst.Fields(x).Value))
                        End If

                        x = x + 1
                    Loop

                    ' Tax lst(4) must equal rent lst(2) × rate lst(3); net lst(7) must equal
                    ' lst(4) − lst(5) − lst(6).
                    equalRlt(Val(lst(4)), Val(lst(2)) * Val(lst(3)), row, 7)
                    equalRlt(Val(lst(7)), Val(lst(4)) - Val(lst(5)) - Val(lst(6)), row, 9)
                    cCzjz.Add(lst, key)

                End If
            End If
            row = row + 1
            oRst.MoveNext()
        Loop


        oRst.Close()

        Dim j As Integer
        ' Merged row n is n, then 9 ad-valorem values or 9 blanks, then 7 rental values or 7
        ' blanks, so every row has 17 items even when the sections differ in length.
        For n As Integer = 1 To Math.Max(cCjjz.Count, cCzjz.Count)
            lst = New ArrayList
            lst.Add(CStr(n))
            If n > cCjjz.Count Then

                j = 1
                Do While j <= 9
                    lst.Add("")
                    j = j + 1
                Loop
            Else
                ' Item 0 (the key) is skipped; ad-valorem lists hold 10 items and rental lists 8,
                ' matching the 9 and 7 blanks.
                For k As Object = 1 To cCjjz(n).Count - 1
                    lst.Add(cCjjz(n)(k))
                Next
            End If

            If n > cCzjz.Count Then
                '从租计征
                j = 1
                Do While j <= 7
                    lst.Add("")
                    j = j + 1
                Loop
            Else
                For k As Object = 1 To cCzjz(n).Count - 1
                    lst.Add(cCzjz(n)(k))
                Next
            End If
            hz.Add(lst, CStr(n))
        Next

        Return hz
    End Function

    ''' <summary>
    ''' Reads the ad-valorem sheet into lists of 23 items (key plus fields 0 to 21), mapping coded
    ''' columns through cons and adding fields 15, 16 and 21 to the detail totals.
    ''' </summary>
    Private Shared Function getFcs_Cjjz()
        Dim lst As ArrayList

        Dim row As Integer
        shtName = "从价计征房产税"

        Dim oRst As Recordset = QY_common.getSheetData(cn, shtName)
        'row为在EXECL表中的行
        row = 2

        Dim hz As Collection
        hz = New Collection

        ' OrElse stops before field 0 is read once the recordset is at EOF.
        Do While Not (oRst.EOF OrElse "结束" = oRst.Fields(0).Value.ToString)
            If row >= 3 And Not IsDBNull(oRst.Fields(0).Value) Then
                lst = New ArrayList
                ' Row 3 is the first data row and gets key "1".
                Dim costr As String = row - 2

                lst.Add(costr)
                ' An empty first cell ends reading; the list just started is never added to hz.
                If "" = oRst.Fields(0).Value.ToString Then Exit Do

                '从价计征
                dCjjzFcyz = dCjjzFcyz + Val(oRst.Fields(15).Value.ToString)
                dCjjzCzfcyz = dCjjzCzfcyz + Val(oRst.Fields(16).Value.ToString)
                dCjjzJmse = dCjjzJmse + Val(oRst.Fields(21).Value.ToString)

                ' Field i is stored at lst(i + 1); getFcs_Jmsmx reads items by these fixed
                ' positions.
                Dim i As Integer = 0
                Do While i <= 21
                    If 0 = i Then
                        If Not (cons.PropertyTaxItems.Contains(oRst.Fields(i).Value.ToString)) Then
                            QY_data.errmsg.add(shtName & row & "行的应税凭证为空或不存在.")
                            lst.Add("")
                        Else
                            lst.Add(cons.PropertyTaxItems(oRst.Fields(i).Value.ToString))
                        End If
                    ElseIf 5 = i Then
                        If Not cons.TaxpayerTypes.Contains(oRst.Fields(i).Value.ToString) Then
                            QY_data.errmsg.add(shtName & row & "行的纳税人类型为空或不存在.")
                            lst.Add("")
                        Else
                            lst.Add(cons.TaxpayerTypes(oRst.Fields(i).Value.ToString))
                        End If
                    ElseIf 9 = i Then
                        If Not cons.PropertyUsages.Contains(oRst.Fields(i).Value.ToString) Then
                            QY_data.errmsg.add(shtName & row & "行的房产用途为空或不存在.")
                            lst.Add("")
                        Else
                            lst.Add(cons.PropertyUsages(oRst.Fields(i).Value.ToString))
                        End If
                    ElseIf 11 = i And Not IsDBNull(oRst.Fields(i).Value) Then
                        If Not cons.PropertyManagementTypes.Contains(oRst.Fields(i).Value.ToString) Then
                            QY_data.errmsg.add(shtName & row & "行的变更类型为空或不存在.")
                            lst.Add("")
                        Else
                            lst.Add(cons.PropertyManagementTypes(oRst.Fields(i).Value.ToString))
                        End If
                    ElseIf 18 = i And Not IsDBNull(oRst.Fields(i).Value) Then
                        If Not cons.ExemptionReasons.Contains(oRst.Fields(i).Value.ToString) Then
                            QY_data.errmsg.add(shtName & row & "行的减免性质为空或不存在.")
                            lst.Add("")
                        Else
                            lst.Add(cons.ExemptionReasons(oRst.Fields(i).Value.ToString))
                        End If
                    ElseIf 1 <= i And 8 >= i Or 11 = i Or 18 = i Or 19 = i Then
                        lst.Add(oRst.Fields(i).Value.ToString)


                    ElseIf 10 = i Or 12 = i Then
                        lst.Add(dateFormat(oRst.Fields(i)))

                    Else
                        lst.Add(changeStr(oRst.Fields(i).Value))
                    End If

                    ' The check reads lst(i + 1), the value just appended, and reports it as
                    ' one-based column i + 1.
                    If 1 = i Or 2 = i Or 4 = i Or 10 = i Then    '顺序不能乱
                        If IsDBNull(lst(i + 1)) Then
                            QY_data.errmsg.add(shtName & "：" & row & "行" & i + 1 & "列不可以为空，请输入！")
                        ElseIf "" = lst(i + 1) Then
                            QY_data.errmsg.add(shtName & "：" & row & "行" & i + 1 & "列不可以为空，请输入！")
                        End If
                    End If
                    i = i + 1
                Loop

                hz.Add(lst, costr)
            End If
            row = row + 1
            oRst.MoveNext()
        Loop

        oRst.Close()

        Return hz
    End Function
    ''' <summary>
    ''' Reads the rental sheet into lists of 18 items (key plus fields 0 to 16), mapping coded
    ''' columns through cons and adding fields 10 and 16 to the detail totals.
    ''' </summary>
    Private Shared Function getFcs_Czjz()
        Dim lst As ArrayList
        Dim row As Integer
        shtName = "从租计征房产税"

        Dim oRst As Recordset = QY_common.getSheetData(cn, shtName)
        'row为在EXECL表中的行
        row = 2


        Dim hz As Collection
        hz = New Collection

        Do While Not oRst.EOF
            If row >= 3 And Not IsDBNull(oRst.Fields(0).Value) Then
                lst = New ArrayList
                Dim czstr As String = row - 2
                lst.Add(czstr)
                ' Unlike getFcs_Cjjz, the end marker is tested only on rows from row 3 whose first
                ' cell is non-null.
                If "" = oRst.Fields(0).Value.ToString Or "结束" = oRst.Fields(0).Value.ToString Then Exit Do
                '从租计征
                dCzjzYszj = dCzjzYszj + Val(oRst.Fields(10).Value.ToString)
                dCzjzJmse = dCzjzJmse + Val(oRst.Fields(16).Value.ToString)
                Dim i As Integer = 0

                Do While i <= 16
                    If 0 = i Then
                        If Not (cons.PropertyTaxItems.Contains(oRst.Fields(i).Value.ToString)) Then
                            QY_data.errmsg.add(shtName & row & "行的应税凭证为空或不存在.")
                            lst.Add("")
                        Else
                            lst.Add(cons.PropertyTaxItems(oRst.Fields(i).Value.ToString))
                        End If
                    ElseIf 2 = i Then
                        If Not cons.PropertyUsages.Contains(oRst.Fields(i).Value.ToString) Then
                            QY_data.errmsg.add(shtName & row & "行的房产用途为空或不存在.")
                            lst.Add("")
                        Else
                            lst.Add(cons.PropertyUsages(oRst.Fields(i).Value.ToString))
                        End If
                    ElseIf 13 = i And Not IsDBNull(oRst.Fields(i).Value) Then
                        If Not cons.ExemptionReasons.Contains(oRst.Fields(i).Value.ToString) Then
                            QY_data.errmsg.add(shtName & row & "行的减免性质为空或不存在.")
                            lst.Add("")
                        Else
                            lst.Add(cons.ExemptionReasons(oRst.Fields(i).Value.ToString))
                        End If
                    ElseIf 6 = i Or 7 = i Or 10 = i Or 15 = i Or 16 = i Then
                        lst.Add(changeStr(oRst.Fields(i).Value))

                    ElseIf 8 = i Or 9 = i Or 11 = i Or 12 = i Then

                        lst.Add(dateFormat(oRst.Fields(i)))
                    Else
                        lst.Add(oRst.Fields(i).Value.ToString)
                    End If

                    ' Required fields are 1 to 4 and 11; a missing value logs its one-based column
                    ' i + 1.
                    If 1 = i Or 2 = i Or 3 = i Or 4 = i Or 11 = i Then
                        If IsDBNull(lst(i + 1)) Then
                            QY_data.errmsg.add(shtName & "：" & row & "行" & i + 1 & "列不可以为空，请输入！")
                        ElseIf "" = lst(i + 1) Then
                            QY_data.errmsg.add(shtName & "：" & row & "行" & i + 1 & "列不可以为空，请输入！")
                        End If
                    End If
                    i = i + 1
                Loop
                hz.Add(lst, czstr)

            End If

            row = row + 1
            oRst.MoveNext()
        Loop

        oRst.Close()

        Return hz

    End Function

    ''' <summary>
    ''' Pairs ad-valorem row i with rental row i into one 14-item row: index, 7 ad-valorem values or
    ''' blanks, then 6 rental values or blanks, so the longer input sets the row count.
    ''' </summary>
    Private Shared Function getFcs_Jmsmx(ByVal cjLst As Collection, ByVal czLst As Collection) As Collection
        Dim lst As ArrayList
        Dim r As String
        Dim jmcl As Collection = New Collection

        Dim rows As Integer = cjLst.Count
        If rows < czLst.Count Then rows = czLst.Count

        For i As Integer = 1 To rows

            lst = New ArrayList

            r = Convert.ToString(i)
            lst.Add(r)
            If i > cjLst.Count Then
                lst.Add("")
                lst.Add("")
                lst.Add("")
                lst.Add("")
                lst.Add("")
                lst.Add("")
                lst.Add("")
            Else
                ' Items 1, 21, 18, 19, 20 and 22 hold ad-valorem fields 0, 20, 17, 18, 19 and 21;
                ' field 21 is the one summed into dCjjzJmse.
                lst.Add(cjLst(i)(1))
                lst.Add(cjLst(i)(21))
                lst.Add(cjLst(i)(18))
                lst.Add("0.012")
                lst.Add(cjLst(i)(19))
                lst.Add(cjLst(i)(20))
                lst.Add(cjLst(i)(22))
            End If
            If i > czLst.Count Then
                lst.Add("")
                lst.Add("")
                lst.Add("")
                lst.Add("")
                lst.Add("")
                lst.Add("")

            Else
                ' Items 1, 16, 14, 15 and 17 hold rental fields 0, 15, 13, 14 and 16, with the
                ' rate looked up the same way as in getFcsNsMx.
                lst.Add(czLst(i)(1))
                lst.Add(czLst(i)(16))
                If cons.TaxItemRates.Contains("07" & czLst(i)(1)) Then
                    lst.Add(cons.TaxItemRates("07" & czLst(i)(1)))
                Else
                    lst.Add("0.12")
                End If
                lst.Add(czLst(i)(14))
                lst.Add(czLst(i)(15))
                lst.Add(czLst(i)(17))
            End If

            jmcl.Add(lst, r)
        Next

        Return jmcl
    End Function
    ''' <summary>
    ''' Normalises a cell to a numeric string: null, "—" and "*" become "0", percentages are divided
    ''' by 100, thousands separators are removed, and anything still non-numeric logs an error and
    ''' becomes "0".
    ''' </summary>
    Public Shared Function changeStr(ByVal str As Object) As String

        If IsDBNull(str) Then
            Return "0"
        End If
        Dim returnStr As String
        If str.ToString = "—" Or str.ToString = "*" Then
            returnStr = "0"
        ElseIf str.ToString.IndexOf("%") > 0 Then
            returnStr = str.ToString.Replace("%", "")
            returnStr = Convert.ToString(Val(returnStr) / 100)
        Else
            ' "1,234.5" becomes "1234.5".
            returnStr = str.ToString.Replace(",", "")
        End If

        If Not IsNumeric(returnStr) Then
            QY_data.errmsg.add(shtName & ": 中存在非数字字符.")
            returnStr = "0"
        End If

        Return returnStr

    End Function
    ''' <summary>
    ''' Checks a row against a formula string by handing the row array and formula to
    ''' QY_common.calc; a True result logs the target column as wrong.
    ''' </summary>
    Public Shared Sub equalRlt(ByRef ar As ArrayList, ByVal equa As String, ByVal n As Integer)

        Dim colm As Integer
        '获取第几列计算有错
        colm = CType(equa.Substring(0, equa.IndexOf("=")), Integer)

        Dim lst As Array

        lst = ar.ToArray

        If QY_common.calc(lst, equa) Then

            QY_data.errmsg.add(shtName & ": " & n & "行" & colm & "列计算错误.")

        End If
    End Sub

    ''' <summary>
    ''' Logs an error when a and b differ by more than 0.01, naming the given line and column.
    ''' </summary>
    Public Shared Sub equalRlt(ByRef a As Double, ByVal b As Double, ByVal line As Integer, ByVal colm As Integer)

        If Math.Abs(a - b) > 0.01 Then

            QY_data.errmsg.add(shtName & ": " & line & "行" & colm & "列计算错误")
        End If

    End Sub

    ''' <summary>
    ''' Must follow getAll; only the connection is closed and cTable reset, while row collections
    ''' and totals stay until the next getAll.
    ''' </summary>
    Public Shared Sub closeConn()
        cn.Close()
        cTable = New Collection
    End Sub
End Class
