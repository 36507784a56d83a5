''' <summary>
''' Copies a fixed run of sheet records into a keyed collection and appends it to QY_data.cwbb.
''' setData uses this class's own shadowing commonGet for fields 2 to 7.
''' </summary>
Public Class SheetRowLoader
    Inherits SbNdsdsCommon

    Public Shared Sub setData(ByVal conn As ADODB.Connection, ByVal shtName As String, ByVal tableName As String)
        Connection = conn
        commonGet(shtName, tableName, 7)
    End Sub
    Public Shared Shadows Sub commonGet(ByVal sheetName As String, ByVal tableName As String, Optional ByVal sColm As Integer = 2, Optional ByVal jc As Integer = 2)
        Dim i As Integer
        Dim strKey As String
        Dim tableArr As New ArrayList
        tableArr.Add(tableName)
        Dim temprs As ADODB.Recordset = QY_common.getSheetData(Connection, sheetName)
        i = 2
        Dim tableColl As New Collection
        Try
        ' Reads 29 records with no EOF check, so the sheet needs at least that many; the first
        ' four are skipped, leaving 25 rows.
        Do While i <= 30
            If i > 5 Then
                strKey = temprs.Fields(0).Value.ToString
                Dim colArr As New ArrayList
                colArr.Add(strKey)
                ' A row is field 0 followed by fields jc to sColm passed through changeStr. A
                ' repeated key makes Collection.Add throw.
                For j = jc To sColm
                    colArr.Add(changeStr(temprs.Fields(j).Value))
                Next
                tableColl.Add(colArr, strKey)
            End If
            i = i + 1
            temprs.MoveNext()
        Loop
        Finally
            temprs.Close()
        End Try
        tableArr.Add(tableColl)
        QY_data.cwbb.add(tableArr)
    End Sub
End Class
