' Validates three filed schedules row by row and against other tables of the same return, and
' returns nothing. Each check reads cells with Val, so blank or non-numeric text counts as zero.
' Equality tests allow a gap of up to dbl_diff, while inequality tests compare exactly. Every
' failed rule appends a message to QY_data.errmsg and checking carries on, so one call can report
' many faults. SubTable6, _fairValueSchedule, _advertisingSchedule, Fb3Sheet and MainTable must
' already hold data before these subs run.
Partial Public Class QY_SDSA_YEAR


    ''' <summary>
    ''' 表 A107012 研发费用加计扣除优惠明细表
    ''' 当行计算
    ''' d(7)≥0 时，d(8)≤d(7)；否则 d(8)=0
    ''' d(13)≤d(12) 时，d(14)=d(13)；否则 d(14)=d(12)
    ''' d(1)="0" 时：
    ''' 当 d(13)-d(14)&lt;0 时，d(15)=0；否则 d(15)=d(13)-d(14)
    ''' 0≤d(16)≤d(15)
    ''' 表间关系
    ''' 第1行第20列的绝对值=附表第12行第4列的绝对值
    ''' 当第1行第19列为"0"时，第1行第31列+第33列=主表第32行第1列
    ''' 否则，第1行第35列=主表第32行第1列
    ''' </summary>
    Public Shared Sub checkSB_QYFB09_FBA06()
        ' Walks every row of SubTable6 by its 1-based index and applies the same-row rules to each
        ' one.
        For row As Integer = 1 To SubTable6.Count
            Dim d As Object = SubTable6.Item(row)
            ' For example, d(7)=100 with d(8)=120 is reported, while d(8)=100 passes because no
            ' tolerance applies here.
            If Val(d(7)) >= 0 Then
                'd(7,‘A’)>=0时，
                'd(8,‘A’)<=d(7,‘A’)
                If Val(d(8)) > Val(d(7)) Then
                    QY_data.errmsg.add(FB6name & row & "行7列有应该小于同行6列")
                End If
            Else
                '6任意行，7<0
                '8=0 
                If Math.Abs(0 - Val(d(8))) > dbl_diff Then
                    QY_data.errmsg.add(FB6name & "因为" & row & "行6列小于零，所以同行7列应该等于零")
                End If
            End If
            'd(13,‘A’) <= d(12,‘A’)时，d(14,‘A’)=d(13,‘A’)
            '否则，d(14,‘A’)=d(12,‘A’)
            If Val(d(13)) <= Val(d(12)) Then
                ' d(14) must equal the smaller of d(13) and d(12). For example, d(12)=50 and
                ' d(13)=80 take the else branch, so d(14) must be 50 within dbl_diff.
                If Math.Abs(Val(d(13)) - Val(d(14))) > dbl_diff Then
                    QY_data.errmsg.add(FB6name & "因为" & row & "行12列小于同行11列，所以同行13列应该等于同行12列")
                End If
            Else
                If Math.Abs(Val(d(12)) - Val(d(14))) > dbl_diff Then
                    QY_data.errmsg.add(FB6name & "因为" & row & "行12列大于同行11列，所以同行13列应该等于同行11列")
                End If
            End If
            'd(1,‘A’)="0"
            'd(13,‘A’)-d(14,‘A’) >= 0
            'd(15,‘A’)=d(13,‘A’)-d(14,‘A’)
            If "0".Equals(d(1)) Then
                ' This block runs only when d(1) holds the string "0". String.Equals(Object) is
                ' false for a numeric 0 or for "00". It requires d(15) to equal the larger of
                ' d(13)-d(14) and zero, so 80 and 50 need 30, while 50 and 80 need 0.
                If Val(d(13)) - Val(d(14)) < 0 Then
                    If Math.Abs(0 - Val(d(15))) > dbl_diff Then
                        QY_data.errmsg.add(FB6name & "因为" & row & "行12列-13列小于零，所以同行14列应该等于零")
                    End If
                Else
                    If Math.Abs(Val(d(13)) - Val(d(14)) - Val(d(15))) > dbl_diff Then
                        QY_data.errmsg.add(FB6name & "因为" & row & "行12列-13列大于等于零，所以同行14列应该等于同行12列-13列")
                    End If
                End If
                'd(16,‘A’) >= 0
                '且 d(15,‘A’) >= d(16,‘A’)
                If Val(d(16)) >= 0 Then
                    ' A negative d(16) gets its own message and skips the upper-bound test.
                    ' Otherwise d(16) may not exceed d(15).
                    If Val(d(16)) > Val(d(15)) Then
                        QY_data.errmsg.add(FB6name & row & "行15列应该小于同行14列")
                    End If
                Else
                    QY_data.errmsg.add(FB6name & row & "行15列应该大于零")
                End If
            End If
        Next
        '表间关系
        If Math.Abs(Math.Abs(Val(SubTable6.Item(1)(20))) - Math.Abs(Val(Fb3Sheet.Item(12)(4)))) > dbl_diff Then
            ' The cross-table checks read only row 1 of SubTable6. The first check compares
            ' absolute values, so opposite signs still match.
            QY_data.errmsg.add(FB3name & "12行4列和" & FB6name & "第2列合计对应值不等")
        End If
        ' Column 19 picks which figure must equal MainTable row 32 column 1. When it is "0", that
        ' figure is column 31 plus column 33; for any other value it is column 35 alone.
        If "0".Equals(SubTable6.Item(1)(19)) Then
            If Math.Abs(Val(SubTable6.Item(1)(31)) + Val(SubTable6.Item(1)(33)) - Val(MainTable.Item(32)(1))) > dbl_diff Then
                QY_data.errmsg.add(ZBname & "32行和" & FB6name & "第13列合计+第15列合计对应值不等")
            End If
        Else
            If Math.Abs(Val(SubTable6.Item(1)(35)) - Val(MainTable.Item(32)(1))) > dbl_diff Then
                QY_data.errmsg.add(ZBname & "32行和" & FB6name & "第17列合计对应值不等")
            End If
        End If
    End Sub
    ''' <summary>
    ''' 当列计算（第1列至第5列）
    ''' 第1行=第2行+第3行+第4行
    ''' 第5行=第6行+第7行+第8行
    ''' 第10行（合计行）=第1行+第5行+第9行
    ''' 表间关系
    ''' 第10行第5列≥0 时，=附表第10行第3列
    ''' 否则，第10行第5列的绝对值=附表第10行第4列
    ''' </summary>
    Public Shared Sub checkSB_QYFB09_FBA07()
        ' For each of columns 1 to 5, row 1 must equal rows 2+3+4, row 5 must equal rows 6+7+8,
        ' and row 10 must equal rows 1+5+9. Each message shows the expected sum rounded to two
        ' decimals, away from zero.
        For row As Integer = 1 To 5
            Dim d As Object = _fairValueSchedule.Item(2)
            If Math.Abs(Val(d(row)) + Val(_fairValueSchedule.Item(3)(row)) + Val(_fairValueSchedule.Item(4)(row)) - Val(_fairValueSchedule.Item(1)(row))) > dbl_diff Then
                QY_data.errmsg.add(FB7name & "1行" & row & "列计算错误，应该填写值:" & Math.Round(Val(_fairValueSchedule.Item(2)(row)) + Val(_fairValueSchedule.Item(3)(row)) + Val(_fairValueSchedule.Item(4)(row)), 2, MidpointRounding.AwayFromZero))
            End If
            If Math.Abs(Val(_fairValueSchedule.Item(6)(row)) + Val(_fairValueSchedule.Item(7)(row)) + Val(_fairValueSchedule.Item(8)(row)) - Val(_fairValueSchedule.Item(5)(row))) > dbl_diff Then
                QY_data.errmsg.add(FB7name & "5行" & row & "列计算错误，应该填写值:" & Math.Round(Val(_fairValueSchedule.Item(6)(row)) + Val(_fairValueSchedule.Item(7)(row)) + Val(_fairValueSchedule.Item(8)(row)), 2, MidpointRounding.AwayFromZero))
            End If
            ' The total uses the entered rows 1 and 5, not recomputed sums. A wrong row 1 can
            ' therefore also trigger this message.
            If Math.Abs(Val(_fairValueSchedule.Item(1)(row)) + Val(_fairValueSchedule.Item(5)(row)) + Val(_fairValueSchedule.Item(9)(row)) - Val(_fairValueSchedule.Item(10)(row))) > dbl_diff Then
                QY_data.errmsg.add(FB7name & "合计行" & row & "列计算错误，应该填写值:" & Math.Round(Val(_fairValueSchedule.Item(1)(row)) + Val(_fairValueSchedule.Item(5)(row)) + Val(_fairValueSchedule.Item(9)(row)), 2, MidpointRounding.AwayFromZero))
            End If
        Next
        ' The sign of row 10 column 5 picks the target. A value of zero or more must match
        ' Fb3Sheet row 10 column 3. A negative value such as -200 must have its absolute value,
        ' 200, in column 4.
        If Val(_fairValueSchedule.Item(10)(5)) >= 0 Then

            If Math.Abs(Val(_fairValueSchedule.Item(10)(5)) - Val(Fb3Sheet.Item(10)(3))) > dbl_diff Then
                QY_data.errmsg.add(FB3name & "10行3列和" & FB7name & "10行5列不等")
            End If
        Else
            If Math.Abs(Math.Abs(Val(_fairValueSchedule.Item(10)(5))) - Val(Fb3Sheet.Item(10)(4))) > dbl_diff Then
                QY_data.errmsg.add(FB3name & "10行4列和" & FB7name & "10行5列的绝对值不等")
            End If
        End If
    End Sub
    Public Shared Sub checkSB_QYFB09_FBA08()
        ' Rows 7 and 10 of column 1 must match Fb3Sheet row 27 columns 3 and 4 within dbl_diff,
        ' with signs compared as entered.
        If Math.Abs(Val(_advertisingSchedule.Item(7)(1)) - Val(Fb3Sheet.Item(27)(3))) > dbl_diff Then
            QY_data.errmsg.add(FB3name & "27行3列和" & FB8name & "7行对应值不等")
        End If
        If Math.Abs(Val(_advertisingSchedule.Item(10)(1)) - Val(Fb3Sheet.Item(27)(4))) > dbl_diff Then
            QY_data.errmsg.add(FB3name & "27行4列和" & FB8name & "10行对应值不等")
        End If
    End Sub
End Class
