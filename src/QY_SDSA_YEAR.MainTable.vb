' Cross-checks a yearly main table against its attached sub-tables and adds one text message to
' QY_data.errmsg for each rule that fails, so callers read that shared list after running the
' checks. checkSB_QYFB09_ZBA chooses which layout of sub-tables 1 and 2 to compare from the
' markers in QY_data.info. It then sends each pair of linked cells to equal_ZB, which uses the
' shared dbl_diff tolerance. It also checks signs and limits among main rows 21 to 31.
Partial Public Class QY_SDSA_YEAR
  
	
	Public Shared Sub checkSB_QYFB09_ZBA()
        Dim i As Integer
        Dim hj As Double
        hj = 0#
        ' Only the first marker found in this chain is used, and if none is present sub-table 1 is
        ' not compared.
        If -1 <> Array.IndexOf(QY_data.info, "SB_QYFB09_FBA01_1") Then
            equal_ZB(SubTable1(2)(1), Val(MainTable(1)(1)), 1, "2行", FB1_1name)
            equal_ZB(Val(SubTable1(17)(1)), Val(MainTable(11)(1)), 11, "17行", FB1_1name)
        ElseIf -1 <> Array.IndexOf(QY_data.info, "SB_QYFB09_FBA01_2") Then
            equal_ZB(Val(SubTable1(1)(1)), Val(MainTable(1)(1)), 1, "1行", FB1_2name)
            equal_ZB(SubTable1(42)(1), Val(MainTable(11)(1)), 11, "42行", FB1_2name)
        ElseIf -1 <> Array.IndexOf(QY_data.info, "SB_QYFB09_FBA01_3") Then
            hj = 0#
            ' Rows 2 to 7 are summed before the comparison, so values 10, 20, 0, 0, 5 and 5 mean
            ' main row 1 must be within dbl_diff of 40.
            For i = 2 To 7
                hj = hj + Val(SubTable1(i)(1))
            Next i
            equal_ZB(hj, Val(MainTable(1)(1)), 1, "2至7行的和", FB1_3name)
            equal_ZB(SubTable1(9)(1), Val(MainTable(11)(1)), 11, "9行", FB1_3name)
        End If
        ' Sub-table 2 is chosen the same way, separately from sub-table 1, so any pairing of the
        ' two layouts can occur.
        If -1 <> Array.IndexOf(QY_data.info, "SB_QYFB09_FBA02_1") Then
            equal_ZB(SubTable2(1)(1), MainTable(2)(1), 2, "1行", FB2_1name)
            equal_ZB(SubTable2(26)(1), MainTable(4)(1), 4, "26行", FB2_1name)
            equal_ZB(SubTable2(27)(1), MainTable(5)(1), 5, "27行", FB2_1name)
            equal_ZB(SubTable2(28)(1), MainTable(6)(1), 6, "28行", FB2_1name)
            equal_ZB(SubTable2(16)(1), MainTable(12)(1), 12, "16行", FB2_1name)
        ElseIf -1 <> Array.IndexOf(QY_data.info, "SB_QYFB09_FBA02_2") Then
            equal_ZB(SubTable2(1)(1), MainTable(2)(1), 2, "1行", FB2_2name)
            equal_ZB(SubTable2(45)(1), MainTable(12)(1), 12, "45行", FB2_2name)
        ElseIf -1 <> Array.IndexOf(QY_data.info, "SB_QYFB09_FBA02_3") Then
            equal_ZB(SubTable2(14)(1), MainTable(2)(1), 2, "14行", FB2_3name)
        End If
        equal_ZB(Fb3Sheet(59)(3), MainTable(14)(1), 14, "59行3列", FB3name)
        equal_ZB(Fb3Sheet(59)(4), MainTable(15)(1), 15, "59行4列", FB3name)
        equal_ZB(Fb3Sheet(14)(4), MainTable(16)(1), 16, "14行4列", FB3name)
        
        equal_ZB(Fb5Sheet(1)(1), MainTable(17)(1), 17, "1行", FB5name)
        equal_ZB(Fb5Sheet(6)(1), MainTable(18)(1), 18, "6行", FB5name)
        equal_ZB(Fb5Sheet(14)(1), MainTable(19)(1), 19, "14行", FB5name)
        equal_ZB(Fb5Sheet(9)(1), MainTable(20)(1), 20, "9行", FB5name)
        equal_ZB(Fb5Sheet(39)(1), MainTable(21)(1), 21, "39行", FB5name)
        ' All checks against sub-table 6 are skipped when isFB6Null is True.
        If isFB6Null = False Then
            equal_ZB(SubTable6(1)(25), MainTable(22)(1), 22, "第2列合计", FB6name)
        End If
        
        ' This rule applies only when row 23 is negative and row 21 is positive, and both
        ' conditions must hold.
        If Val(MainTable(23)(1)) < 0# And (Val(MainTable(21)(1)) > 0#) Then
            If Val(MainTable(23)(1) + Val(MainTable(21)(1))) < 0# Then
                If Math.Abs(Val(MainTable(21)(1))) > 0.001 Then QY_data.errmsg.add(ZBname & "如主表行23＜0，行21>0，当将主表行23+行21，仍然＜0时，则行21应当＝0")
            Else
                If Math.Abs(Val((MainTable(21)(1) - Val(MainTable(23)(1))) - Val(MainTable(21)(1)))) > dbl_diff Then QY_data.errmsg.add(ZBname & "如主表行23＜0，行21>0，当将主表行23+行21，出现>0时，则行21应当＝行23+行21")
            End If
        End If
        
        ' If row 23 is positive, it is the upper bound for row 24. Otherwise row 24 must be zero
        ' within dbl_diff.
        If Val(MainTable(23)(1)) > 0# Then
            If Val(MainTable(24)(1)) > Val(MainTable(23)(1)) Then QY_data.errmsg.add(ZBname & "当行23>0时，行24≤行23")
        Else
            If Math.Abs(Val(MainTable(24)(1))) > dbl_diff Then QY_data.errmsg.add(ZBname & "当行23≤0时，行24＝0")
        End If
        
        If Val(MainTable(24)(1)) < 0# Then
            QY_data.errmsg.add(ZBname & "行24≥0")
        End If
        ' Because of the ElseIf, the zero check on rows 25 and 27 to 30 runs only when row 25 is
        ' not negative.
        If Val(MainTable(25)(1)) < 0# Then
            QY_data.errmsg.add(ZBname & "行25≥0")
        ElseIf Val(MainTable(23)(1)) <= 0# Then
            If Math.Abs(Val(MainTable(25)(1))) > dbl_diff Or Math.Abs(Val(MainTable(27)(1))) > dbl_diff Or Math.Abs(Val(MainTable(28)(1))) > dbl_diff Or Math.Abs(Val(MainTable(29)(1))) > dbl_diff Or Math.Abs(Val(MainTable(30)(1))) > dbl_diff Then QY_data.errmsg.add(ZBname & "当行23≤0时，行25＝0；行25＝0时、行27、行28、行29、行30均等于0")
        End If
        
      
        
        equal_ZB(SubTable4(6)(2), MainTable(23)(1), 23, "6行2列", FB4name)
        equal_ZB(SubTable4(6)(10), MainTable(24)(1), 24, "6行10列", FB4name)
        
        equal_ZB(Fb5Sheet(33)(1), MainTable(28)(1), 28, "33行", FB5name)
        equal_ZB(Fb5Sheet(40)(1), MainTable(29)(1), 29, "40行", FB5name)
        If isFB6Null = False Then
            equal_ZB(SubTable6(1)(28), MainTable(31)(1), 31, "第10列合计", FB6name)
        End If
    End Sub
    
    ''' <summary>
    ''' Both values go through Val, so text that does not start with a number counts as 0. For
    ''' example, "100" against 100.0005 differs by 0.0005 and is reported only if that exceeds
    ''' dbl_diff.
    ''' </summary>
    Public Shared Sub equal_ZB(ByVal a As Object, ByVal b As Object, ByVal i As Integer, ByVal dyH As String, ByVal dyTbNm As String)
        If Math.Abs(Val(a) - Val(b)) > dbl_diff Then QY_data.errmsg.add(ZBname & i & "行和" & dyTbNm & dyH & "对应值不等")
    End Sub
    
   
End Class
