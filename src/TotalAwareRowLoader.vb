''' <summary>
''' Loads numbered sheet rows into a keyed collection and appends it to QY_data.cwbb, stopping at a
''' marker row. setData uses this class's shadowing commonGet for fields 2 to 17.
''' </summary>
Public Class TotalAwareRowLoader
    Inherits SbNdsdsCommon
    Public Shared Sub setData(ByVal conn As ADODB.Connection, ByVal shtName As String, ByVal tableName As String)
        Connection = conn
        commonGet(shtName, tableName, 17)
    End Sub
    Public Shared Shadows Sub commonGet(ByVal sheetName As String, ByVal tableName As String, Optional ByVal sColm As Integer = 2, Optional ByVal jc As Integer = 2)
        Dim i As Integer = 2
        Dim j As Integer
        Dim strKey As String
        Dim colArr As ArrayList
        Dim temprs As ADODB.Recordset = Nothing
        Try
            Dim tableArr As New ArrayList
            tableArr.Add(tableName)
            temprs = QY_common.getSheetData(Connection, sheetName)
            Dim tableColl As New Collection
            Do While Not temprs.EOF
                ' i counts records starting from 2, so the first two records are skipped.
                If i > 3 Then
                    strKey = temprs.Fields(0).Value.ToString
                    ' Keeps only rows whose field 0 is numeric and not yet used as a key. Later
                    ' duplicates are dropped silently, and only kept rows get the marker test.
                    If IsNumeric(temprs.Fields(0).Value) And Not tableColl.Contains(strKey) Then
                        ' A matching field 2 ends the scan, which leaves that row and every row
                        ' after it out.
                        If "合计" = temprs.Fields(2).Value.ToString Then
                            Exit Do
                        End If
                        colArr = New ArrayList
                        colArr.Add(strKey)
                        ' With setData's 17 and the default jc of 2, fields 2 to 17 follow the key
                        ' as 16 values.
                        For j = jc To sColm
                            ' Column 3 keeps only its first character.
                            If 3 = j Then
                                colArr.Add(changeStr(Left(temprs.Fields(j).Value.ToString, 1)))
                            Else
                                colArr.Add(changeStr(temprs.Fields(j).Value.ToString))
                            End If
                        Next
                        tableColl.Add(colArr, strKey)
                    End If
                End If
                i = i + 1
                temprs.MoveNext()
            Loop
            temprs.Close()
            tableArr.Add(tableColl)
            QY_data.cwbb.add(tableArr)
        Catch ex As Exception
            ' Shows the sheet, the record counter i and the column j, which may be left over from
            ' an earlier row, then rethrows.
            MsgBox(sheetName & ">" & Str(i) & ":" & Str(j) + vbNewLine + ex.ToString)
            Throw ex
        Finally
            If temprs IsNot Nothing AndAlso ADODB.ObjectStateEnum.adStateOpen = temprs.State Then
                temprs.Close()
            End If
        End Try
    End Sub
End Class
