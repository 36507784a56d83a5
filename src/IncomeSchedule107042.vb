''' <summary>
''' Reads a worksheet with a fixed top layout into a Collection of ArrayLists, keyed "1" to "4" and
''' then by row number, and appends tableName with it to cwbb. The fixed entries take fields 3 and 5
''' from the third, fourth and fifth records, and field 3 alone from the seventh. Later rows with a
''' numeric first field add field 5 through changeStr.
''' </summary>
Public Class IncomeSchedule107042
    Inherits SbNdsdsCommon

    Public Shared Sub setData(ByVal conn As ADODB.Connection, ByVal shtName As String, ByVal tableName As String)
        Connection = conn
        commonGet(shtName, tableName, 5, 2)
    End Sub

    Public Overloads Shared Sub commonGet(ByVal sheetName As String, ByVal tableName As String, Optional ByVal sColm As Integer = 2, Optional ByVal jc As Integer = 2)
        Try
            Dim arrary As New ArrayList
            arrary.Add(tableName)

            Dim rs As ADODB.Recordset = QY_common.getSheetData(Connection, sheetName)
            Dim ccolc As New Collection()
            rs.MoveNext()
            rs.MoveNext()

            Dim colc As String = "1"
            Dim ccol As New ArrayList
            ccol.Add(colc)
            ccol.Add(rs.Fields(3).Value.ToString)
            ccol.Add(rs.Fields(5).Value.ToString)
            ccolc.Add(ccol, colc)

            rs.MoveNext()
            colc = "2"
            ccol = New ArrayList
            ccol.Add(colc)
            ccol.Add(rs.Fields(3).Value.ToString)
            ccol.Add(rs.Fields(5).Value.ToString)
            ccolc.Add(ccol, colc)

            rs.MoveNext()
            colc = "3"
            ccol = New ArrayList
            ccol.Add(colc)
            ccol.Add(rs.Fields(3).Value.ToString)
            ccol.Add(rs.Fields(5).Value.ToString)
            ccolc.Add(ccol, colc)

            rs.MoveNext()
            rs.MoveNext()
            ' Key "4" holds only two entries, the key and field 3, unlike the three-entry lists
            ' before it.
            colc = "4"
            ccol = New ArrayList
            ccol.Add(colc)
            ccol.Add(rs.Fields(3).Value.ToString)
            ccolc.Add(ccol, colc)

            ' Two moves reach the ninth record, where the scan starts.
            rs.MoveNext()
            rs.MoveNext()
            Dim rcol As Integer = 10
            Dim col As String
            While Not rs.EOF
                col = rs.Fields(0).Value.ToString
                ' Rows whose first field reads "1" to "4" are skipped, because the fixed entries
                ' own those keys. A later duplicate key is skipped as well, since Collection.Add
                ' would throw on it.
                If IsNumeric(rs.Fields(0).Value) And Not ccolc.Contains(col) Then
                    ccol = New ArrayList
                    ccol.Add(col)
                    ccol.Add(changeStr(rs.Fields(5).Value))
                    ccolc.Add(ccol, col)
                End If

                rcol += 1
                rs.MoveNext()
            End While
            rs.Close()
            arrary.Add(ccolc)


            cwbb.add(arrary)
        Catch ex As Exception
            MsgBox(sheetName & vbCrLf & vbCrLf & ex.ToString)
            Throw ex
        End Try
    End Sub
End Class
