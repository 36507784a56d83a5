''' <summary>
''' Provides shared helpers that read a whole worksheet through ADODB, check a declaration period,
''' test sum equations over a value array, and turn semicolon- and comma-delimited strings into
''' grouped collections and rows of TaxDeclarationRow. validateSSSQ and setWfbSbData write their
''' results into shared fields of QY_data rather than returning them. getJmyyLst builds a Collection
''' keyed by each record's third field, the shape setWfbSbData looks up by a record's first field.
''' </summary>
Public Class QY_common

    Public Shared Function getSheetData(ByVal cn As ADODB.Connection, ByVal sheetName As String) As ADODB.Recordset
        '获取sheet的所有记录

        Dim rs As New ADODB.Recordset
        Dim sqlstr As String

        ' Brackets with a trailing $ are the form the Excel provider uses to name a whole
        ' worksheet.
        sqlstr = "SELECT * FROM [" & sheetName & "$]" '获取全部项目

        ' The recordset is returned still open, so the caller must close it.
        rs.Open(sqlstr, cn, ADODB.CursorTypeEnum.adOpenStatic)

        getSheetData = rs
    End Function

  
    Public Shared Function validateSSSQ(ByVal date1 As DateTime, ByVal date2 As DateTime)
        ' The period must start on the first day of a month.
        If date1.Day <> 1 Then
            MsgBox("所属时期填写不正确！")
            Return False
        End If

        '判断所属时期结束日期是日否正确，即是否到月末日
        If DateSerial(date2.Year, date2.Month + 1, 0).Day <> date2.Day Then
            MsgBox("所属时期填写不正确！")
            Return False
        End If
        ' A start and end month two apart, such as 1 to 3, marks a quarter; otherwise isMonth is
        ' left as it was.
        If date2.Month = date1.Month + 2 Then
            QY_data.isMonth = False
        End If

        QY_data.SSSQ_Q = date1.ToString("yyyy-MM-dd")
        QY_data.SSSQ_Z = date2.ToString("yyyy-MM-dd")

        Return True
    End Function

    ''' <summary>
    ''' Returns True when the equation does not hold, i.e. when the left index's value differs from
    ''' the right side by more than 0.01.
    ''' </summary>
    Public Shared Function calc(ByRef list As Array, ByVal equa As String) As Boolean
        Dim resultNum As Double
        Dim i As Integer
        Dim k As Integer
        Dim idx As Integer
        Dim sum As Double
        Dim resultStr As String
        Dim result As Boolean = False
        Dim temp As String = ""
        Dim opstc2 As New ArrayList
        Dim pointstc As New ArrayList
        Dim start As Integer = 0
        k = 0
        idx = equa.IndexOf("=")
        resultStr = equa.Substring(0, idx)

        start = idx + 1
        resultNum = 0

        ' Without a colon the right side is a list of indexes joined by + or -; with one it is an
        ' inclusive range.
        If -1 = equa.IndexOf(":") Then

            opstc2.Add("+")

            ' The trailing - forces the last term to be split off by the loop; its extra operator
            ' is never read.
            equa &= "-"

            Dim ch() As Char = equa.ToCharArray

            ' Scanning starts one past the first right-side character, and opstc2 already holds +
            ' for the first term.
            For k = idx + 2 To equa.Length - 1
                If "+".Equals(equa.Substring(k, 1)) Or "-".Equals(equa.Substring(k, 1)) Then
                    opstc2.Add(equa.Substring(k, 1))
                    pointstc.Add(equa.Substring(start, k - start))
                    start = k + 1
                End If
            Next
            

            For k = 0 To pointstc.Count - 1
                If opstc2(k) = "+" Then
                    resultNum = resultNum + Val(list(pointstc(k)))
                Else
                    resultNum = resultNum - Val(list(pointstc(k)))
                End If
            Next
            ' For "5=1+2-3" this gives list(1)+list(2)-list(3)-list(5).
            resultNum = resultNum - Val(list(CInt(resultStr)))

        Else
            ' For "10=2:6" this sums list(2) through list(6) and subtracts list(10).
            Dim start2 As Integer = CInt(equa.Substring(idx + 1, equa.IndexOf(":") - idx - 1))
            Dim end2 As Integer = CInt(equa.Substring(equa.IndexOf(":") + 1, equa.Length - equa.IndexOf(":") - 1))

            For k = start2 To end2
                resultNum = resultNum + Val(list(k))
            Next
            resultNum = resultNum - Val(list(CInt(resultStr)))
        End If

        If Math.Abs(resultNum) > 0.01 Then
            result = True
        Else
            result = False
        End If

        Return result
    End Function

    Public Shared Function getJmyyLst(ByVal str As String) As Collection
        Dim it As Integer
        Dim aryTmp(), items() As String
        Dim listTmp As ArrayList
        Dim result As New Collection
        aryTmp = str.Split(";")

        ' Records end with ";", so the empty piece after the last one is skipped.
        For it = 0 To aryTmp.Length - 2
            items = aryTmp(it).Split(",")
            listTmp = New ArrayList

            ' Collection items cannot be replaced, so an existing group is removed and re-added
            ' under the same key with the new record appended.
            If result.Contains(items(2)) Then
                listTmp = result(items(2))
                result.Remove(items(2))
            End If
            listTmp.Add(items)
            result.Add(listTmp, items(2))
        Next
        getJmyyLst = result
    End Function

    Public Shared Sub setWfbSbData(ByVal str As String, ByVal col As Collection)
        Dim i As Integer
        Dim aryTmp(), items() As String
        Dim sbObj As TaxDeclarationRow
        Dim month As Integer
        QY_data.wsbbLst.Clear()
        QY_data.wsbbLst = Nothing
        QY_data.wsbbLst = New ComponentModel.BindingList(Of TaxDeclarationRow)
        aryTmp = str.Split(";")
        month = Now.Month
        For i = 0 To aryTmp.Length - 2
            items = aryTmp(i).Split(",")
            If items.Length >= 6 Then
                If Nothing <> items(0) And Nothing <> items(5) Then
                    ' Type "30" records are kept only in January, April, July and October, and
                    ' type "41" only in January and July.
                    If (1 <> month) And (4 <> month) And (7 <> month) And (10 <> month) And _
                       ("30".Equals(items(5))) Then
                        Continue For
                    ElseIf (1 <> month) And (7 <> month) And ("41".Equals(items(5))) Then
                        Continue For
                    ElseIf col.Contains(items(0)) Then
                        sbObj = New TaxDeclarationRow(CStr(i + 1), items, col(items(0)))
                        QY_data.wsbbLst.Add(sbObj)
                        Continue For

                    End If

                End If
                ' Records with an empty first or sixth field, or no group in col, get no group;
                ' i+1 keeps the record's position, so skipped records leave gaps.
                sbObj = New TaxDeclarationRow(CStr(i + 1), items)
                QY_data.wsbbLst.Add(sbObj)
            End If

        Next
    End Sub
End Class
