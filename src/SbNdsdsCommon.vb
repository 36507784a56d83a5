' Loads one worksheet's rows from an ADODB recordset into a keyed collection and checks row
' arithmetic against a small tolerance. setData stores the connection and calls commonGet.
' commonGet normalises each cell with changeStr, appends the pair [tableName, rows] to
' QY_data.cwbb and records the sheet name. equalRlt and EvaluateFormula read the last entry of
' QY_data.cwbb, so they must run after commonGet for the same sheet. Failures go to
' QY_data.errmsg, prefixed with the shared sheetName.
Imports ADODB

Public Class SbNdsdsCommon

    Public Shared Connection As Connection '数据库连接文件
    Public Shared CurrentRecordset As Recordset '结果集
    Private Shared sht As Collection, data As Collection, FB12 As Collection, sheetName As String
    Private Shared dblDiff = 0.009
    Private Shared isFB6Null As Boolean = False
    Private Shared isFB11Null As Boolean = False
    ''' <summary>
    ''' Absolute tolerance for the checks: a gap of 0.005 passes, while 0.01 is reported.
    ''' </summary>
    Public Shared dbl_diff As Double = 0.009

    ''' <summary>
    ''' 获取新的连接文件和结果集
    ''' </summary>
    ''' <param name="conn">连接文件</param>
    ''' <param name="shtName">sheet页</param>
    ''' <param name="tableName">表名</param>
    Public Shared Sub setData(ByVal conn As Connection, ByVal shtName As String, ByVal tableName As String)
        Connection = conn
        commonGet(shtName, tableName)
        checkData()
    End Sub

    ''' <summary>
    ''' 数据校验
    ''' </summary>
    Public Shared Sub checkData()

    End Sub

    ''' <summary>
    ''' 根据结果集判断,然后获取数据
    ''' </summary>
    ''' <param name="sheetName">sheet页</param>
    ''' <param name="tableName">表名</param>
    ''' <param name="sColm">结束列</param>
    ''' <param name="jc">开始列</param>
    Public Shared Sub commonGet(ByVal sheetName As String, ByVal tableName As String, Optional ByVal sColm As Integer = 2, Optional ByVal jc As Integer = 2)

        ' r starts at 2, so the first two recordset rows (r = 2, 3) are skipped; r and cp also
        ' appear in the error message.
        Dim r As Integer = 2
        Dim cp As Integer
        Dim rst As Recordset = Nothing

        SbNdsdsCommon.sheetName = sheetName

        Try
            Dim ar As New ArrayList 'add过程所使用的临时容器
            Dim data As Collection

            ar.Add(tableName)
            rst = QY_common.getSheetData(Connection, sheetName) '获取结果集
            data = New Collection '行容器
            Dim rowid As String

            While Not rst.EOF

                If r > 3 Then '跳过前两行
                    rowid = rst.Fields(0).Value.ToString
                    ' Only rows with a numeric first field are kept, and a repeated id keeps the
                    ' first row seen; VB's And evaluates both sides.
                    If IsNumeric(rst.Fields(0).Value) And Not data.Contains(rowid) Then
                        Dim rowdata As New ArrayList
                        rowdata.Add(rowid)
                        ' Each row list is [id, fields jc..sColm]; with the defaults it is [id,
                        ' field 2], so index n = 1 in the checks means the first copied field.
                        For cp = jc To sColm
                            rowdata.Add(changeStr(rst.Fields(cp).Value))
                        Next
                        data.Add(rowdata, rowid)
                    End If
                End If
                r += 1
                rst.MoveNext()
            End While
            rst.Close()
            ar.Add(data)
            ' The checks reach this entry's rows through index 1 of the last cwbb item.
            QY_data.cwbb.add(ar)

        Catch ex As Exception
            ' Closes the recordset only if it is still open, then rethrows so callers see the
            ' failure.
            MsgBox(sheetName & ">" & Str(r) & ":" & Str(cp) & vbCrLf & ex.ToString)
            If rst IsNot Nothing AndAlso ObjectStateEnum.adStateOpen = rst.State Then
                rst.Close()
            End If
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' 将传入的数据转换为字符串
    ''' </summary>
    ''' <param name="str">传入参数</param>
    ''' <returns>转换后的字符串</returns>
    Public Shared Function changeStr(ByVal str) As String
        ' DBNull, "—", "*", blank, and anything still non-numeric after removing commas all become
        ' "0"; "1,234.5" becomes "1234.5".
        Dim str1 As String
        If IsDBNull(str) Then
            str1 = "0"
        ElseIf Trim(str.ToString) = "—" Or Trim(str.ToString) = "*" Or Trim(str.ToString) = "" Then
            str1 = "0"
        Else
            str1 = str.ToString.Replace(",", "")
        End If
        If Not IsNumeric(str1) Then
            str1 = "0"
        End If
        Return Trim(str1)
    End Function

    ''' <summary>
    ''' 将传入的数据校验转换为字符串
    ''' </summary>
    ''' <param name="str">传入参数</param>
    ''' <returns>转换后的字符串</returns>
    Public Shared Function checkStr(ByVal str) As String
        ' Unlike changeStr, no numeric check is done; DBNull becomes a fixed marker text.
        Dim str1 As String
        If IsDBNull(str) Then
            str1 = "空值"
        Else
            str1 = str.ToString
        End If
        Return str1
    End Function

    ''' <summary>
    ''' 计算结果的准确性
    ''' </summary>
    Public Shared Sub equalRlt(ByRef ar As ArrayList, ByVal equa As String, ByVal line As Integer)
        ' The text before "=" is converted to an integer column number, and a non-numeric prefix
        ' throws; a True result from QY_common.calc is logged as an error.
        Dim clm As Integer = equa.Substring(0, equa.IndexOf("="))
        If QY_common.calc(ar.ToArray, equa) Then
            QY_data.errmsg.add(sheetName & line & "行" & clm & "列计算错误.")
        End If
    End Sub

    ''' <summary>
    ''' Compares column n of rows a and b in the latest sheet; 100.004 against 100 passes, while
    ''' 100.02 fails.
    ''' </summary>
    Public Shared Sub equalRlt(ByVal a As Integer, ByVal b As Integer, Optional ByVal n As Integer = 1)
        sht = QY_data.cwbb(QY_data.cwbb.Count - 1)(1)
        Dim aa As Double = Val(sht(CStr(a))(n))
        If Math.Abs(aa - Val(sht(CStr(b))(n))) > dbl_diff Then
            QY_data.errmsg.add(sheetName & a & "行与 " & b & "行的" & n & "列不相等")
        End If
    End Sub

    Public Shared Sub EvaluateFormula(ByVal equa As String, Optional ByVal n As Integer = 1)
        sht = QY_data.cwbb(QY_data.cwbb.Count - 1)(1)
        Dim v As String = ""
        Dim vv As String = ""
        Dim index As Integer = 0
        Dim a As Integer = 0
        Dim b As Integer = equa.IndexOf("="c)
        Dim clm As String = equa.Substring(0, b)
        Dim tp As Integer = b + 1
        Dim temp As Double = 0
        Dim tempx As Double = 0

        ' Without ":" the formula is a list of terms. In "5=1+2-3", the appended "-" closes the
        ' last term, giving terms 1, 2, 3 with signs +, +, -. Scanning from b+2 means the first
        ' character after "=" is never read as an operator.
        If -1 = equa.IndexOf(":") Then
            Dim arAdd As New ArrayList
            Dim arvv As New ArrayList
            Dim chArr() As Char
            equa += "-"
            chArr = equa.ToCharArray
            arAdd.Add("+")
            For a = b + 2 To equa.Length - 1
                If "+".Equals(equa.Substring(a, 1)) Or "-".Equals(equa.Substring(a, 1)) Then
                    arAdd.Add(equa.Substring(a, 1))
                    arvv.Add(equa.Substring(tp, a - tp))
                    tp = a + 1
                End If
            Next
            For a = 0 To arvv.Count - 1
                If arAdd(a) = "+" Then
                    temp += Val(sht(arvv(a))(n))
                Else
                    temp -= Val(sht(arvv(a))(n))
                End If
            Next
            tempx = temp
            ' temp becomes the computed value minus the stored value of row clm, and tempx keeps
            ' the computed value for the message.
            temp -= Val(sht(clm)(n))
        Else
            ' The range form sums rows fb..fe, for example "10=1:9"; when clm contains "f", as in
            ' "f10=f1:f9", the +2 offsets skip the "f" and keys are built as "f1".."f9".
            Dim fb, fe As Integer
            If clm.Contains("f") Then
                fb = equa.Substring(b + 2, equa.IndexOf(":") - b - 2)
                fe = equa.Substring(equa.IndexOf(":") + 2, equa.Length - equa.IndexOf(":") - 2)
            Else
                fb = equa.Substring(b + 1, equa.IndexOf(":") - b - 1)
                fe = equa.Substring(equa.IndexOf(":") + 1, equa.Length - equa.IndexOf(":") - 1)
            End If
            For a = fb To fe
                ' Rows missing from the sheet are skipped rather than counted as zero.
                If sht.Contains(If(clm.Contains("f"), "f" & a, CStr(a))) Then
                    If clm.Contains("f") Then
                        vv = "f" & a
                    Else
                        vv = a
                    End If
                    temp += Val(sht(vv)(n))
                End If
            Next
            tempx = temp
            temp -= Val(sht(clm)(n))
        End If
        ' The error message reports the computed sum tempx, not the difference.
        If Math.Abs(temp) > dbl_diff Then
            v = sheetName & clm & "行" & n & "列: 计算错误:" & tempx
            QY_data.errmsg.add(v)
        End If
    End Sub
End Class
