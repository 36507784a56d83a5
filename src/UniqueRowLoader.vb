Public Class UniqueRowLoader
    Inherits SbNdsdsCommon
    Public Shared Sub setData(ByVal conn As ADODB.Connection, ByVal shtName As String, ByVal tableName As String)
        Connection = conn
        ' Reads columns 2 through 5, four values after the key.
        commonGet(shtName, tableName, 5)
    End Sub
    ''' <summary>
    ''' Walks 46 rows (i from 2 to 47). The first three (i 2–4) are header rows, leaving up to 43
    ''' data rows keyed by column 0.
    ''' </summary>
    Public Shared Shadows Sub commonGet(ByVal sheetName As String, ByVal tableName As String, Optional ByVal sColm As Integer = 2, Optional ByVal jc As Integer = 2)
        Try
            Dim i As Integer
            Dim strKey As String
            Dim tableArr As New ArrayList
            tableArr.Add(tableName)
            Dim temprs As ADODB.Recordset = QY_common.getSheetData(Connection, sheetName)
            i = 2
            Dim tableColl As New Collection
            Do While i <= 47
                If i > 4 Then
                    strKey = temprs.Fields(0).Value.ToString
                    ' When a key repeats, the first row wins and later rows with that key are
                    ' dropped rather than failing in Collection.Add.
                    If tableColl.Contains(strKey) Then
                        GoTo NextRow
                    End If
                    Dim colArr As New ArrayList
                    colArr.Add(strKey)

                    For j = jc To sColm
                        colArr.Add(changeStr(temprs.Fields(j).Value))
                    Next
                    tableColl.Add(colArr, strKey)
                End If
' Skipped duplicates still advance both i and the cursor, so they count toward the 46-row limit.
NextRow:        i = i + 1
                temprs.MoveNext()

            Loop
            temprs.Close()
            tableArr.Add(tableColl)
            QY_data.cwbb.add(tableArr)
        Catch ex As Exception
            Throw ex
        Finally
        End Try
    End Sub

End Class
