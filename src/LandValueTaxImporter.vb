''' <summary>
''' Reads one worksheet through a shared spreadsheet connection, turns each data row into a list of
''' cleaned values, checks arithmetic between columns, and appends the rows to QY_data.cwbb under a
''' form code. openConn must run before getAll so that cn is set, and closeConn closes it
''' afterwards. Problems never stop the import; they are added to QY_data.errmsg, labelled with the
''' sheet name held in shtName.
''' </summary>
Public Class LandValueTaxImporter
    Private Shared cn As ADODB.Connection
    Private Shared oRst As ADODB.Recordset
    Private Shared lArray As Array
    Private Shared shtName As String
    Private Shared dblDiff = 0.01
    Private Shared cTable = New Collection


    Public Shared Sub openConn(ByVal filePath As String)
        cn = incomeTaxClient.OpenFile.getConnection(filePath, True)
    End Sub

    Public Shared Sub getAll()
        Dim data As New ArrayList
        data.Add("SB_CXSBB_2015_FB2")
        Dim obj As Collection = getCsfdckf_Yzsy()
        If obj Is Nothing Then
            Exit Sub
        End If
        data.Add(obj)
        QY_data.cwbb.add(data)
    End Sub

    Private Shared Function getCsfdckf_Yzsy()
        shtName = "预征适用"
        Dim o3rs = incomeTaxClient.QY_common.getSheetData(cn, shtName)
        ' i tracks the sheet row number, starting at 2 for the first record. Records before row 5
        ' are skipped, and row 5 gets key "1".
        Dim i = 2
        Dim sTable = New Collection
        Dim zjFlag = False
        While Not o3rs.EOF
            ' The first cell must hold a value; either marker text in it ends the read.
            If i >= 5 And Not IsDBNull(o3rs(0).Value) Then
                If "合计" = o3rs(0).Value Or (o3rs(0).Value).ToString = "结束" Then
                    Exit While
                End If
                Dim data = New ArrayList
                Dim key As String = CStr(i - 4)
                data.Add(key)
                ' Cell col is stored at data(col + 1), because data(0) holds the key. The column
                ' numbers in the formulas below are data indexes.
                For col As Integer = 0 To 7 Step 1
                    If col = 0 Then
                        If Not CommonData.cons.LandValueAddedTaxItems.Contains((o3rs(col).Value).ToString) Then
                            QY_data.errmsg.add(shtName & i & "行的房产类型为空或不存在.")
                            data.Add("")
                        Else
                            data.Add(CommonData.cons.LandValueAddedTaxItems(((o3rs(col).Value).ToString())))
                        End If
                    Else
                        data.Add(changeStr(o3rs(col).Value))
                    End If
                    ' changeStr turns DBNull into "0", so in practice this mainly catches the
                    ' blank added for an unknown type.
                    If IsDBNull(data(col + 1)) Then
                        QY_data.errmsg.add(shtName + "：" + i.ToString + "行" _
                                   + (col + 1).ToString + "列不可以为空，请输入！")
                    ElseIf "" = data(col + 1) Then
                        QY_data.errmsg.add(shtName + "：" + i.ToString + "行" _
                                   + (col + 1).ToString + "列不可以为空，请输入！")
                    End If
                Next
                equalRlt(data, "2=3+4", i - 4)
                Dim jgjs = Val(data(6))
                ' data(6) must equal data(2) × data(5) within 0.01. For example, 1000 × 0.02 = 20,
                ' so 20.005 passes.
                equalRlt(jgjs, Val(data(2)) * Val(data(5)), i - 4, 6)
                equalRlt(data, "8=6-7", i - 4)
                sTable.Add(data, key)
            End If
            i = i + 1
            o3rs.MoveNext()
        End While
        o3rs.Close()
        Return sTable
    End Function

    Public Shared Function changeStr(ByVal str) As String
        Dim d As String
        If IsDBNull(str) Then
            Return "0"
        End If
        ' A dash or asterisk counts as zero.
        If str.ToString = "—" Or str.ToString = "*" Then
            Return "0"
        ElseIf str.ToString.IndexOf("%") > 0 Then
            d = str.ToString.Replace("%", "")
            d = Convert.ToString(Val(d) / 100)
        Else
            ' Thousands separators are removed, so "1,234.5" becomes "1234.5".
            d = str.ToString.Replace(",", "")
        End If
        If Not IsNumeric(d) Then
            QY_data.errmsg.add(shtName & ": 中存在非数字字符.")
            d = "0"
        End If
        Return d
    End Function

    Public Shared Sub equalRlt(ByRef ar As ArrayList, ByVal equa As String, ByVal n As Integer)
        ' f is the target column taken from the formula, so "8=6-7" gives 8.
        Dim f As Integer = equa.Substring(0, equa.IndexOf("="))
        Dim lArray As Array = ar.ToArray
        ' A True result from calc is reported as a calculation error.
        If incomeTaxClient.QY_common.calc(lArray, equa) Then
            QY_data.errmsg.add(shtName & ": " & n & "行" & f & "列计算错误.")
        End If
    End Sub

    Public Shared Sub equalRlt(ByRef a As Double, ByVal b As Double, ByVal line As Integer, ByVal colm As Integer)
        If Math.Abs(a - b) > 0.01 Then
            QY_data.errmsg.add(shtName & ": " & line & "行" & colm & "列计算错误")
        End If
    End Sub

    Public Shared Sub closeConn()
        cn.Close()
        cTable = New Collection
    End Sub
End Class
