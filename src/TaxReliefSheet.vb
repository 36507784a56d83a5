Imports incomeTaxClient.CommonData

''' <summary>
''' Reads one worksheet through the shared connection, turns its rows into numbered lines of
''' amounts, checks the arithmetic between those lines, and queues the result in QY_data.cwbb; every
''' problem goes to QY_data.errmsg. openConn must run before getAll, and closeConn after it.
''' </summary>
Public Class TaxReliefSheet
    Private Shared cn As ADODB.Connection
    Private Shared oRst As ADODB.Recordset
    Private Shared lArray As Array
    ''' <summary>
    ''' Set by getFdckfQs and used as the prefix of every message from changeStr and equalRlt, so
    ''' messages raised before the first getFdckfQs call carry no sheet name.
    ''' </summary>
    Private Shared shtName As String
    Private Shared dblDiff = 0.01 '允许误差
    Private Shared cTable = New Collection

    Public Shared Sub openConn(ByVal filePath As String)
        ' getFdckfQs reads through cn, so this must run before getAll.
        cn = OpenFile.getConnection(filePath, True)
    End Sub

    Public Shared Sub getAll()
        Dim cT As Collection
        Dim ar = New ArrayList
        ' The entry queued is a two-item list: the form code first, then the collection of lines.
        ar.Add("SB_CXSBB_2015_FB3")
        cT = getFdckfQs()
        If cT Is Nothing Then
            Exit Sub
        End If
        ar.Add(cT)
        QY_data.cwbb.add(ar)
    End Sub

    Private Shared Function getFdckfQs()
        shtName = "清算适用"
        ' This local recordset hides the shared oRst field.
        Dim oRst = QY_common.getSheetData(cn, shtName)
        Try
        Dim m = 2
        Dim cT = New Collection
        Dim flag = False
        While Not (oRst.EOF Or m > 35)
            ' A row with an empty column 3 gets no entry. Any later lookup of that line's key
            ' throws.
            If m >= 4 And Not IsDBNull(oRst.Fields(3).Value) Then
                Dim ar = New ArrayList
                ' The key is the line number, for example m = 4 gives "1" and m = 34 gives "31";
                ' each m appears once, so Collection.Add never meets a duplicate key.
                Dim ss = CStr(m - 3)
                ar.Add(ss)
                If m = 34 Then
                    ar.Add(changeStr(oRst.Fields(4).Value))
                Else
                    ar.Add(changeStr(oRst.Fields(4).Value))
                    ar.Add(changeStr(oRst.Fields(5).Value))
                    ar.Add(changeStr(oRst.Fields(6).Value))
                End If

                If 31 = m Then
                    Dim arYY = New ArrayList
                    arYY.Add("36")
                    If IsDBNull(oRst.Fields(1).Value) Then
                        arYY.Add("")
                    ElseIf Not cons.ExemptionReasons.Contains(oRst.Fields(1).Value.ToString) Then
                        QY_data.errmsg.add(shtName & m & "行的减免性质代码为空或不存在.")
                        arYY.Add("")
                    Else
                        arYY.Add(cons.ExemptionReasons.Item(oRst.Fields(1).Value.ToString))
                    End If
                    cT.Add(arYY, "36")
                End If

                cT.Add(ar, ss)
            End If
            m += 1
            oRst.MoveNext()
        End While

        ' Index 0 holds the line number, and indexes 1 to 3 hold the three amount columns.
        equalRlt(Val(cT("1")(1)), Val(cT("2")(1)) + Val(cT("3")(1)) + Val(cT("4")(1)), 1, 1)
        equalRlt(Val(cT("1")(2)), Val(cT("2")(2)) + Val(cT("3")(2)) + Val(cT("4")(2)), 1, 2)
        equalRlt(Val(cT("1")(3)), Val(cT("2")(3)) + Val(cT("3")(3)) + Val(cT("4")(3)), 1, 3)

        equalRlt(Val(cT("5")(1)), Val(cT("6")(1)) + Val(cT("7")(1)) + Val(cT("14")(1)) + Val(cT("17")(1)) + Val(cT("22")(1)), 5, 1)
        equalRlt(Val(cT("5")(2)), Val(cT("6")(2)) + Val(cT("7")(2)) + Val(cT("14")(2)) + Val(cT("17")(2)) + Val(cT("22")(2)), 5, 2)
        equalRlt(Val(cT("5")(3)), Val(cT("6")(3)) + Val(cT("7")(3)) + Val(cT("14")(3)) + Val(cT("17")(3)) + Val(cT("22")(3)), 5, 3)

        equalRlt(Val(cT("7")(1)), Val(cT("8")(1)) + Val(cT("9")(1)) + Val(cT("10")(1)) + Val(cT("11")(1)) + Val(cT("12")(1)) + Val(cT("13")(1)), 7, 1)
        equalRlt(Val(cT("7")(2)), Val(cT("8")(2)) + Val(cT("9")(2)) + Val(cT("10")(2)) + Val(cT("11")(2)) + Val(cT("12")(2)) + Val(cT("13")(2)), 7, 2)
        equalRlt(Val(cT("7")(3)), Val(cT("8")(3)) + Val(cT("9")(3)) + Val(cT("10")(3)) + Val(cT("11")(3)) + Val(cT("12")(3)) + Val(cT("13")(3)), 7, 3)

        equalRlt(Val(cT("14")(1)), Val(cT("15")(1)) + Val(cT("16")(1)), 14, 1)
        equalRlt(Val(cT("14")(2)), Val(cT("15")(2)) + Val(cT("16")(2)), 14, 2)
        equalRlt(Val(cT("14")(3)), Val(cT("15")(3)) + Val(cT("16")(3)), 14, 3)

        equalRlt(Val(cT("17")(1)), Val(cT("18")(1)) + Val(cT("19")(1)) + Val(cT("20")(1)), 17, 1)
        equalRlt(Val(cT("17")(2)), Val(cT("18")(2)) + Val(cT("19")(2)) + Val(cT("20")(2)), 17, 2)
        equalRlt(Val(cT("17")(3)), Val(cT("18")(3)) + Val(cT("19")(3)) + Val(cT("20")(3)), 17, 3)

        equalRlt(Val(cT("23")(1)), Val(cT("1")(1)) - Val(cT("5")(1)), 23, 1)
        equalRlt(Val(cT("23")(2)), Val(cT("1")(2)) - Val(cT("5")(2)), 23, 2)
        equalRlt(Val(cT("23")(3)), Val(cT("1")(3)) - Val(cT("5")(3)), 23, 3)

        equalRlt(Val(cT("24")(1)), Val(cT("23")(1)) / Val(cT("5")(1)), 24, 1)
        equalRlt(Val(cT("24")(2)), Val(cT("23")(2)) / Val(cT("5")(2)), 24, 2)
        equalRlt(Val(cT("24")(3)), Val(cT("23")(3)) / Val(cT("5")(3)), 24, 3)

        ' Example: 200 × 0.3 − 1000 × 0 = 60.
        equalRlt(Val(cT("27")(1)), Val(cT("23")(1)) * Val(cT("25")(1)) - Val(cT("5")(1)) * Val(cT("26")(1)), 27, 1)
        equalRlt(Val(cT("27")(2)), Val(cT("23")(2)) * Val(cT("25")(2)) - Val(cT("5")(2)) * Val(cT("26")(2)), 27, 2)
        equalRlt(Val(cT("27")(3)), Val(cT("23")(3)) * Val(cT("25")(3)) - Val(cT("5")(3)) * Val(cT("26")(3)), 27, 3)

        equalRlt(Val(cT("30")(1)), Val(cT("27")(1)) - Val(cT("28")(1)) - Val(cT("29")(1)), 30, 1)
        equalRlt(Val(cT("30")(2)), Val(cT("27")(2)) - Val(cT("28")(2)) - Val(cT("29")(2)), 30, 2)
        equalRlt(Val(cT("30")(3)), Val(cT("27")(3)) - Val(cT("28")(3)) - Val(cT("29")(3)), 30, 3)

        equalRlt(Val(cT("31")(1)), Val(cT("30")(1)) + Val(cT("30")(2)) + Val(cT("30")(3)), 31, 1)

        If Val(cT("28")(1)) > 0 Or Val(cT("28")(2)) > 0 Or Val(cT("28")(3)) > 0 Then
            If IsDBNull(cT("36")(1)) Then
                QY_data.errmsg.add(shtName & "：填写减免税额，必须选择减免性质！")
            Else
                If "" = cT("36")(1) Then
                    QY_data.errmsg.add(shtName & "：填写减免税额，必须选择减免性质！")
                End If
            End If
        End If

        ' The Finally block still closes the recordset when a missing key throws during the
        ' checks.
        Return cT
        Finally
            ' This closes only the recordset. The connection stays open until closeConn.
            oRst.Close()
        End Try
    End Function

    Public Shared Function changeStr(ByVal str) As String
        Dim res As String

        If IsDBNull(str) Then
            res = "0"
        ElseIf str.ToString = "—" Or str.ToString = "*" Then
            res = "0"
        ElseIf str.ToString.IndexOf("%") > 0 Then
            res = str.ToString.Replace("%", "")
            res = Convert.ToString((Val(res) / 100))
        Else
            ' Thousands separators are removed, so "1,234.50" becomes "1234.50".
            res = str.ToString.Replace(",", "")
        End If

        ' Text that is not numeric is reported and then returned as "0", so the checks that follow
        ' treat it as zero.
        If Not IsNumeric(res) Then
            QY_data.errmsg.add(shtName & ": 中存在非数字字符.")
            res = "0"
        End If

        Return res
    End Function

    ''' <summary>
    ''' Reports an error for column i whenever QY_common.calc returns True for the list's values and
    ''' equation.
    ''' </summary>
    Public Shared Sub equalRlt(ByRef ar As ArrayList, ByVal equa As String, ByVal n As Integer)
        ' The text before "=" is the column number used in the message.
        Dim i = CInt(equa.Substring(0, equa.IndexOf("=")))
        Dim vals As Array = ar.ToArray
        If QY_common.calc(vals, equa) Then
            QY_data.errmsg.add(shtName & ": " & n & "行" & i & "列计算错误.")
        End If
    End Sub

    ''' <summary>
    ''' The sum is computed before the call. a and b only compare the stated value of a line with
    ''' its derived value.
    ''' </summary>
    Public Shared Sub equalRlt(ByRef a As Double, ByVal b As Double, ByVal line As Integer, ByVal colm As Integer)
        ' Differences of up to 0.01 pass, so 100.004 against 100 is accepted.
        If Math.Abs(a - b) > 0.01 Then
            QY_data.errmsg.add(shtName & ": " & line & "行" & colm & "列计算错误")
        End If
    End Sub

    Public Shared Sub closeConn()
        ' This throws if openConn never ran, and openConn must run again before the next getAll.
        cn.Close()
        cTable = New Collection
    End Sub
End Class
