''' <summary>
''' Turns a worksheet read through QY_common.getSheetData into a Collection of row ArrayLists keyed
''' by row number, then appends tableName with that Collection to cwbb. setData sets the shared
''' Connection that commonGet reads from, so it must come first. commonGet keeps the fifth record as
''' key "0" and the records from the eighth on as "1", "2" and so on, stopping after a total row.
''' </summary>
Public Class CreditSchedule109010
    Inherits SbNdsdsCommon

    Public Shared Sub setData(ByVal conn As ADODB.Connection, ByVal shtName As String, ByVal tableName As String)
        Connection = conn
        commonGet(shtName, tableName, 2, 2)
    End Sub

    Public Overloads Shared Sub commonGet(ByVal sheetName As String, ByVal tableName As String, Optional ByVal sColm As Integer = 2, Optional ByVal jc As Integer = 2)
        Dim row As Integer = 2
        Dim col As Integer
        Try
            Dim arrary As New ArrayList
            arrary.Add(tableName)

            Dim rs As ADODB.Recordset = QY_common.getSheetData(Connection, sheetName)
            Dim ccolc As New Collection()
            Dim colc As String
            Dim ccol As New ArrayList
            While Not rs.EOF
                If row = 6 Then
                    colc = "0"
                    ' This tests the list built for the previous record, so the total row itself
                    ' is kept and the loop stops at the record after it.
                    If ccol.Contains("合计") Then
                        Exit While
                    End If
                    ccol = New ArrayList
                    ccol.Add(colc)
                    ccol.Add(rs.Fields(0).Value.ToString)
                    ccol.Add(changeStr(rs.Fields(2).Value.ToString))
                    ccol.Add(changeStr(rs.Fields(3).Value.ToString))
                    ccol.Add(changeStr(rs.Fields(5).Value.ToString))
                    ccol.Add(changeStr(rs.Fields(7).Value.ToString))
                    ccolc.Add(ccol, colc)
                End If

                If row > 8 Then
                    ' Because row starts at 2, row 9 is the eighth record and becomes key "1", and
                    ' row 10 becomes key "2"; these keys never repeat, so Collection.Add never
                    ' meets a duplicate.
                    colc = (row - 8).ToString
                    If ccol.Contains("合计") Then
                        Exit While
                    End If
                    ccol = New ArrayList
                    ccol.Add(colc)
                    ccol.Add(rs.Fields(1).Value.ToString)
                    ccol.Add(rs.Fields(2).Value.ToString)
                    For col = 3 To 7
                        ccol.Add(changeStr(rs.Fields(col).Value))
                    Next
                    ccolc.Add(ccol, colc)

                End If
                row += 1
                rs.MoveNext()
            End While
            rs.Close()
            arrary.Add(ccolc)

            cwbb.add(arrary)
        Catch ex As Exception
            MsgBox(sheetName & ">" & Str(row) & ":" & Str(col) & vbCrLf & ex.ToString)
            Throw ex
        End Try
    End Sub
End Class
