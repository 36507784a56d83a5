''' <summary>
''' Turns a worksheet into a Collection of row ArrayLists, each keyed by the row's own number, and
''' appends tableName with it to cwbb. setData sets the shared Connection and then calls commonGet
''' with the last value column; DeductionSchedule108010 passes a different last column through the
''' same commonGet.
''' </summary>
Public Class DeductionSchedule108000
    Inherits SbNdsdsCommon

    Public Shared Sub setData(ByVal conn As ADODB.Connection, ByVal shtName As String, ByVal tableName As String)
        Connection = conn
        commonGet(shtName, tableName, 19, 2)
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
            Dim ccol As ArrayList
            While Not rs.EOF

                ' row is 2 and then 3 for the first two records, so both are skipped.
                If row > 3 Then
                    colc = rs.Fields(0).Value.ToString
                    ' Headings and blank keys fail IsNumeric. A repeated key keeps only its first
                    ' record, because Collection.Add would throw on a duplicate.
                    If IsNumeric(rs.Fields(0).Value) And Not ccolc.Contains(colc) Then
                        ccol = New ArrayList
                        ccol.Add(colc)

                        ' A total row keeps its label whole. Other labels are cut to their
                        ' first three characters.
                        If "合计" = rs.Fields(1).Value.ToString Then
                            ccol.Add(rs.Fields(1).Value.ToString)
                        Else
                            ccol.Add(changeStr(Left(rs.Fields(1).Value.ToString, 3)))
                        End If

                        ' With jc 2 and sColm 19 this adds fields 2 to 19, so each list holds 20
                        ' entries: key, label and 18 values.
                        For col = jc To sColm
                            ccol.Add(changeStr(rs.Fields(col).Value))
                        Next
                        ccolc.Add(ccol, colc)
                    End If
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
