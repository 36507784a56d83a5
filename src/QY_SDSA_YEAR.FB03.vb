' Checks the FB03 sheet held in Fb3Sheet, indexed by row 1 to 59 and column 1 to 4, and adds a
' Chinese message to QY_data.errmsg for every rule broken instead of stopping at the first. The
' method calls equal_FB03_ZERO first, then checks signs, per-row differences, fixed-rate rows and
' row totals, comparing values within the shared tolerance dbl_diff. The row 26 check also reads
' SubTable1 and runs only when QY_data.info lists one of three FB01 variants. Cells are parsed
' with Val, so text reads as its leading number, or 0 if it has none.
Partial Public Class QY_SDSA_YEAR

    Public Shared Sub checkSB_QYFB09_FB03()

        Dim sheetName As String = FB3name
        equal_FB03_ZERO()

        Dim num_1 As Double
        Dim num_2 As Double

        '检验负数
        For i = 1 To 59
            For j = 3 To 4
                If Val(Fb3Sheet(i)(j)) < 0 Then
                    QY_data.errmsg.add(sheetName & i & "行" & j & "列的数值应该大于等于0")
                End If
            Next

            ' Rows in this set are exempt from the rule that columns 3 and 4 may not both be
            ' positive; every other row may fill only one of the two.
            If -1 = Array.IndexOf(New Integer() {1, 20, 27, 36, 41, 47, 53, 54, 58, 59}, i) Then
                If Val(Fb3Sheet(i)(3)) > 0 And Val(Fb3Sheet(i)(4)) > 0 Then
                    QY_data.errmsg.add(sheetName & i & "行3,4列的数值不能同时大于0")
                End If
            End If
        Next

        '检验增减
        num_1 = 0

        For i = 2 To 19
            ' Only rows 5, 8, 9, 11 and 19 are checked. Column 2 minus column 1 must sit in column
            ' 3 when it is not negative, or its size in column 4 otherwise; for example, 100 and
            ' 70 give -30, so column 4 must hold 30.
            If -1 <> Array.IndexOf(New Integer() {5, 8, 9, 11, 19}, i) Then
                num_1 = Val(Fb3Sheet(i)(2)) - Val(Fb3Sheet(i)(1))
                If num_1 >= 0 Then
                    If Math.Abs(num_1 - Val(Fb3Sheet(i)(3))) > dbl_diff Then
                        QY_data.errmsg.add(sheetName & i & "行3列数值不等于2列减去1列的值")
                    End If
                Else
                    If Math.Abs(Math.Abs(num_1) - Val(Fb3Sheet(i)(4))) > dbl_diff Then
                        QY_data.errmsg.add(sheetName & i & "行4列数值不等于2列减去1列的绝对值")
                    End If
                End If
            End If
        Next

        '3行2列不等于3行3列的值，本期余额
        If Math.Abs(Val(Fb3Sheet(3)(2)) - Val(Fb3Sheet(3)(3))) > dbl_diff Then
            QY_data.errmsg.add(sheetName + "3行2列数值不等于3行3列的值")
        End If

        If Math.Abs(Val(Fb3Sheet(4)(1)) - Val(Fb3Sheet(4)(2)) - Val(Fb3Sheet(4)(3))) > dbl_diff Then
            QY_data.errmsg.add(sheetName + "4行3列数值不等于1列减去2列的值")
        End If

        ' Equal values pass, because only a strictly smaller column 1 is reported.
        If Val(Fb3Sheet(4)(1)) < Val(Fb3Sheet(4)(2)) Then
            QY_data.errmsg.add(sheetName + "4行1列数值必须大于4行2列的值")
        End If

        If Math.Abs(Val(Fb3Sheet(22)(1)) - Val(Fb3Sheet(22)(2)) - Val(Fb3Sheet(22)(3))) > dbl_diff Then
            QY_data.errmsg.add(sheetName + "22行3列数值不等于1列减去2列的值")
        End If

        ' Rows 23 to 25 take fixed shares of row 22 column 2; for example, 10000 needs 1400, 250
        ' and 200.
        If Math.Abs(Val(Fb3Sheet(22)(2)) * 0.14 - Val(Fb3Sheet(23)(2))) > dbl_diff Then
            QY_data.errmsg.add(sheetName + "23行2列数值不等于22行2列×14%的值")
        End If

        If Math.Abs(Val(Fb3Sheet(22)(2)) * 0.025 - Val(Fb3Sheet(24)(2))) > dbl_diff Then
            QY_data.errmsg.add(sheetName + "24行2列数值不等于22行2列×2.5%的值")
        End If

        If Math.Abs(Val(Fb3Sheet(22)(2)) * 0.02 - Val(Fb3Sheet(25)(2))) > dbl_diff Then
            QY_data.errmsg.add(sheetName + "25行2列数值不等于22行2列×2%的值")
        End If

        ' Only the first listed variant found is checked, so row 26 gives at most one message. The
        ' branches differ only in the sheet name shown. For example, 1000 in column 1 gives 600,
        ' and 100000 in SubTable1 gives 500, so column 2 must be 500.
        If Array.IndexOf(QY_data.info, "SB_QYFB09_FBA01_1") <> -1 Then
            Dim z As Double
            Dim x As Double
            z = Val(Fb3Sheet(26)(1)) * 0.6
            x = Val(SubTable1(1)(1)) * 0.005
            If Math.Abs(Math.Min(z, x) - Val(Fb3Sheet(26)(2))) > dbl_diff Then
                QY_data.errmsg.add(sheetName + "26行2列数值不等于26行1列×60%和" + FB1_1name + "的1行1列×5‰中的最小值")
            End If
        ElseIf Array.IndexOf(QY_data.info, "SB_QYFB09_FBA01_2") <> -1 Then
            Dim z As Double
            Dim x As Double
            z = Val(Fb3Sheet(26)(1)) * 0.6
            x = Val(SubTable1(1)(1)) * 0.005
            If Math.Abs(Math.Min(z, x) - Val(Fb3Sheet(26)(2))) > dbl_diff Then
                QY_data.errmsg.add(sheetName + "26行2列数值不等于26行1列×60%和" + FB1_2name + "的1行1列×5‰中的最小值")
            End If
        ElseIf Array.IndexOf(QY_data.info, "SB_QYFB09_FBA01_3") <> -1 Then
            Dim z As Double
            Dim x As Double
            z = Val(Fb3Sheet(26)(1)) * 0.6
            x = Val(SubTable1(1)(1)) * 0.005
            If Math.Abs(Math.Min(z, x) - Val(Fb3Sheet(26)(2))) > dbl_diff Then
                QY_data.errmsg.add(sheetName + "26行2列数值不等于26行1列×60%和" + FB1_3name + "的1行1列×5‰中的最小值")
            End If
        End If

        For Each ii In New Integer() {31, 32, 33, 37, 38}
            '31行3列数值不等于31行1列的值
            '32行3列数值不等于32行1列的值
            '33行3列数值不等于33行1列的值
            '37行3列数值不等于37行1列的值
            '38行3列数值不等于38行1列的值
            If Math.Abs(Val(Fb3Sheet(ii)(1)) - Val(Fb3Sheet(ii)(3))) > dbl_diff Then
                QY_data.errmsg.add(sheetName & ii & "行1列数值不等于" & ii & "行3列的值")
            End If
        Next

        ' Same split as rows 5 to 19, but the difference here is column 1 minus column 2.
        For Each ii In New Integer() {29, 36, 40, 42, 50}
            '29行3列数值不等于1列减去2列的值
            '36行3列数值不等于1列减去2列的值
            '40行3列数值不等于1列减去2列的值
            '42行3列数值不等于1列减去2列的值
            '50行3列数值不等于1列减去2列的值
            num_1 = Val(Fb3Sheet(ii)(1)) - Val(Fb3Sheet(ii)(2))
            If num_1 >= 0 Then
                If Math.Abs(num_1 - Val(Fb3Sheet(ii)(3))) > dbl_diff Then
                    QY_data.errmsg.add(sheetName & ii & "行3列数值不等于1列减去2列的值")
                End If
            Else
                If Math.Abs(Math.Abs(num_1) - Val(Fb3Sheet(ii)(4))) > dbl_diff Then
                    QY_data.errmsg.add(sheetName & ii & "行4列数值不等于1列减去2列的绝对值")
                End If
            End If
        Next

        ' These rows never use column 4, so a negative difference needs column 3 to be zero; for
        ' example, 50 and 80 need 0.
        For Each k In New Integer() {23, 24, 25, 26, 28, 30, 34, 35}
            num_1 = Val(Fb3Sheet(k)(1)) - Val(Fb3Sheet(k)(2))
            If num_1 >= 0 Then
                If Math.Abs(num_1 - Val(Fb3Sheet(k)(3))) > dbl_diff Then
                    QY_data.errmsg.add(sheetName & k & "行3列数值不等于1列减去2列的值")
                End If
            Else
                If Math.Abs(0 - Val(Fb3Sheet(k)(3))) > dbl_diff Then
                    QY_data.errmsg.add(sheetName & k & "行3列数值应该等于零")
                End If
            End If
        Next

        num_2 = 0
        ' Row 1 column 3 is the sum over rows 2 to 5, 7 to 11, 13 and 19; rows 6, 12 and 14 to 18
        ' are left out.
        num_2 = Val(Fb3Sheet(2)(3)) + Val(Fb3Sheet(3)(3)) + Val(Fb3Sheet(4)(3)) + Val(Fb3Sheet(5)(3)) + Val(Fb3Sheet(7)(3)) + Val(Fb3Sheet(8)(3)) + Val(Fb3Sheet(9)(3)) + Val(Fb3Sheet(10)(3)) + Val(Fb3Sheet(11)(3)) + Val(Fb3Sheet(13)(3)) + Val(Fb3Sheet(19)(3))
        If Math.Abs(num_2 - Val(Fb3Sheet(1)(3))) > dbl_diff Then
            QY_data.errmsg.add(sheetName + "1行3列数值存在错误")
        End If

        num_2 = 0
        ' Column 4 uses a different set, rows 5 to 19 except 13, so the two totals are not
        ' symmetric.
        For k = 5 To 19
            If k <> 13 Then
                num_2 = num_2 + Val(Fb3Sheet(k)(4))
            End If
        Next

        If Math.Abs(num_2 - Val(Fb3Sheet(1)(4))) > dbl_diff Then
            QY_data.errmsg.add(sheetName + "1行4列数值存在错误")
        End If

        If Math.Abs(Val(Fb3Sheet(54)(3)) - Val(Fb3Sheet(58)(3))) > dbl_diff Then
            QY_data.errmsg.add(sheetName + "54行3列数值不等于58行3列")
        End If

        num_2 = 0
        ' Rows 55 to 58 make up row 54 in column 4, while column 3 is matched only against row 58.
        For k = 55 To 58
            num_2 = num_2 + Val(Fb3Sheet(k)(4))
        Next

        If Math.Abs(Val(Fb3Sheet(54)(4)) - num_2) > dbl_diff Then
            QY_data.errmsg.add(sheetName + "54行4列数值不等于55-58行4列之和")
        End If

        num_2 = 0
        ' Row 59 column 3 adds row 53, but the column 4 total below leaves row 53 out.
        For Each k In New Integer() {1, 20, 41, 51, 52, 53, 54}

            num_2 = num_2 + Val(Fb3Sheet(k)(3))

        Next

        If Math.Abs(Val(Fb3Sheet(59)(3)) - num_2) > dbl_diff Then
            QY_data.errmsg.add(sheetName + "59行3列数值计算错误")
        End If

        num_2 = 0
        For Each k In New Integer() {1, 20, 41, 51, 52, 54}

            num_2 = num_2 + Val(Fb3Sheet(k)(4))

        Next

        If Math.Abs(Val(Fb3Sheet(59)(4)) - num_2) > dbl_diff Then
            QY_data.errmsg.add(sheetName + "59行4列数值计算错误")
        End If

    End Sub

End Class
