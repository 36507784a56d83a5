' Cross-checks figures from the depreciation, impairment and equity-investment schedules against
' cells of Fb3Sheet, and adds a message to QY_data.errmsg for each pair whose difference exceeds
' dbl_diff. Cells are read through Val, so text values become numbers. For most checks, the sign
' of the source figure picks the Fb3Sheet column it must match, and a negative figure is compared
' by its absolute value. The checks share only the error list, and every mismatch is recorded
' rather than stopping at the first one.
Option Strict Off
Option Explicit On
Partial Public Class QY_SDSA_YEAR
	
	''' <summary>
	''' row3 and row4 are parallel arrays, so row3(i) in _depreciationSchedule is paired with
	''' row4(i) in Fb3Sheet, and both are used as string keys.
	''' </summary>
	Public Shared Sub checkSB_QYFB09_FBA09()
        Dim row3() As String = New String(5) {"1", "7", "10", "15", "16", "17"}
        Dim row4() As String = New String(5) {"43", "44", "45", "46", "48", "49"}
        For i As Integer = 0 To 5
            '如果附表9 第（7）列‘小计’列同行>=0，则附表3第3列=附表9第(7)列
            '如果附表9 第（7）列‘小计’列同行<0，则附表3第4列=附表9第(7)列绝对值
            If Val(_depreciationSchedule.Item(row3(i))(7)) >= 0 Then
                If Math.Abs(Val(_depreciationSchedule.Item(row3(i))(7)) - Val(Fb3Sheet.Item(row4(i))(3))) > dbl_diff Then
                    QY_data.errmsg.add(FB3name & row4(i) & "行3列和" & FB9name & row3(i) & "行7列对应值不等")
                End If
            Else
                If Math.Abs(Math.Abs(Val(_depreciationSchedule.Item(row3(i))(7))) - Val(Fb3Sheet.Item(row4(i))(4))) > dbl_diff Then
                    QY_data.errmsg.add(FB3name & row4(i) & "行4列和" & FB9name & row3(i) & "行7列的绝对值不等")
                End If
            End If
        Next
    End Sub
    Public Shared Sub checkSB_QYFB09_FBA10()
        '如果附表10 第（5）列17行.同行>=0，则附表3第3列51行=附表10第(5)列17行
        '如果附表10 第（5）列17行.同行<0，则附表3第4列51行=附表10第(5)列17行绝对值
        If Val(_impairmentSchedule.Item(17)(5)) >= 0 Then
            If Math.Abs(Val(_impairmentSchedule.Item(17)(5)) - Val(Fb3Sheet.Item(51)(3))) > dbl_diff Then
                QY_data.errmsg.add(FB3name & "51行3列和" & FB10name & "17行5列对应值不等")
            End If
        Else
            If Math.Abs(Math.Abs(Val(_impairmentSchedule.Item(17)(5))) - Val(Fb3Sheet.Item(51)(4))) > dbl_diff Then
                QY_data.errmsg.add(FB3name & "51行4列和" & FB10name & "17行5列的绝对值不等")
            End If
        End If
    End Sub
    Public Shared Sub checkSB_QYFB09_FBA11()
        ' These four totals split items 14 and 15 of every row by sign; a zero value lands in a
        ' negative total but adds nothing.
        Dim Bln_sum As Double = 0 '第15列正向每行相加
        Dim Bfu_sum As Double = 0 '第15列负向每行相加
        Dim Bln_sumA As Double = 0 '第16列正向每行相加
        Dim Bfu_sumA As Double = 0 '第16列负向每行相加
        Dim r As Object
        For Each r In _equityInvestmentSchedule
            If Val(r(14)) > 0 Then
                Bln_sum += Val(r(14))
            Else
                Bfu_sum += Math.Abs(Val(r(14)))
            End If
            If Val(r(15)) > 0 Then
                Bln_sumA += Val(r(15))
            Else
                Bfu_sumA += Math.Abs(Val(r(15)))
            End If
        Next

        '第（5）列合计行原值如果是整数,则 附表3第6行第4列=附表11第1行第20列（即FB11.Item(1).item(20))
        '第（5）列合计行原值如果是负数,则 附表3第7行第3列=附表11第1行第25列原值的绝对值（即FB11.Item(1).item(25))
        If Math.Abs(Val(_equityInvestmentSchedule.Item(1)(20)) - Fb3Sheet.Item(6)(4)) > dbl_diff Then    '不贷于1元
            QY_data.errmsg.add(FB3name & "6行4列和" & FB11name & "第5列合计行对应值不等")
        End If
        '第（5）列合计行原值如果是整数,则 附表3第6行第4列=附表11第1行第20列（即FB11.Item(1).item(20))
        '第（5）列合计行原值如果是负数,则 附表3第7行第3列=附表11第1行第25列原值的绝对值（即FB11.Item(1).item(25))
        If Val(_equityInvestmentSchedule.Item(1)(25)) >= 0 Then
            If Math.Abs(Val(_equityInvestmentSchedule.Item(1)(25)) - Fb3Sheet.Item(7)(4)) > dbl_diff Then    '不贷于1元
                QY_data.errmsg.add(FB3name & "7行4列和" & FB11name & "第10列合计对应值不等")
            End If
        Else
            If Math.Abs(Math.Abs(Val(_equityInvestmentSchedule.Item(1)(25))) - Fb3Sheet.Item(7)(3)) > dbl_diff Then    '不贷于1元
                QY_data.errmsg.add(FB3name & " 7行3列和" & FB11name & "第10列合计绝对值不等")
            End If

        End If

        ' This sign test decides how the expected row-47 column-4 value is built. For example,
        ' Bln_sumA 100, item 23 = 20 and Bfu_sumA 150 give -30, so the Else branch adds item 23
        ' and Bln_sumA instead of Bfu_sumA.
        If Bln_sumA + Val(_equityInvestmentSchedule.Item(1)(23)) - Bfu_sumA >= 0 Then
            If Math.Abs(Bfu_sum + Bln_sumA - Fb3Sheet.Item(47)(3)) > dbl_diff Then    '不贷于1元
                QY_data.errmsg.add(FB3name & " 47行3列和" & FB11name & "L14负数之和(不含合计项)的绝对值+L15正数之和(不含合计项)对应值不等")
            End If
            If Math.Abs(Bln_sum + Bfu_sumA + Val(_equityInvestmentSchedule.Item(1)(57)) - Fb3Sheet.Item(47)(4)) > dbl_diff Then    '不贷于1元
                QY_data.errmsg.add(FB3name & " 47行4列和" & FB11name & "L14正数之和(不含合计项)+L15负数之和(不含合计项)的绝对值+以前年度结转在本年税前扣除的股权投资转让损失对应值不等")
            End If
        Else
            If Math.Abs(Bfu_sum + Bln_sumA - Fb3Sheet.Item(47)(3)) > dbl_diff Then    '不贷于1元
                QY_data.errmsg.add(FB3name & " 47行3列和" & FB11name & "L14负数之和(不含合计项)的绝对值+L15正数之和(不含合计项)对应值不等")
            End If
            If Math.Abs(Bln_sum + Val(_equityInvestmentSchedule.Item(1)(23)) + Bln_sumA + Val(_equityInvestmentSchedule.Item(1)(57)) - Fb3Sheet.Item(47)(4)) > dbl_diff Then
                QY_data.errmsg.add(FB3name & " 47行4列和" & FB11name & "L14正数之和(不含合计项)+L8合计+L15正数之和(不含合计项)+以前年度结转在本年税前扣除的股权投资转让损失对应值不等")
            End If
            ' Only when the test above is negative, a non-zero value in any of items 35, 40, 45,
            ' 50 or 55 of row 1 is reported.
            If (0 <> _equityInvestmentSchedule.Item(1)(35)) Or (0 <> _equityInvestmentSchedule.Item(1)(40)) Or (0 <> _equityInvestmentSchedule.Item(1)(45)) Or (0 <> _equityInvestmentSchedule.Item(1)(50)) Or (0 <> _equityInvestmentSchedule.Item(1)(55)) Then
                QY_data.errmsg.add(FB11name & "由于L15正数之和(不含合计项)+L8合计-L15负数之和(不含合计项)的绝对值＜0，所以""本年度弥补金额""列各栏均等于0.")
            End If
        End If
	End Sub
    '关闭连接并清空 cTable
    Public Shared Sub closeConn()
        Connection.Close()
        ' Assigning a new Collection leaves the old one unchanged for any code still holding a
        ' reference to it.
        cTable = New Collection
    End Sub
End Class
