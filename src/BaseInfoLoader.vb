''' <summary>
''' Reads a fixed-layout sheet record by record and appends three tables to QY_data.cwbb, each an
''' ArrayList holding a table name and then a Collection. The first table holds {key, value} string
''' pairs taken from set fields, where the key is the first three characters of field 0 or field 3.
''' The other two tables hold up to five indexed rows each, under fixed table names. Records that
''' are not read are stepped over with bare MoveNext calls, so every read position depends on the
''' sheet's exact record order.
''' </summary>
Public Class BaseInfoLoader
    Inherits SbNdsdsCommon
    Public Shared Sub setData(ByVal conn As ADODB.Connection, ByVal shtName As String, ByVal tableName As String)
        Dim m As New constModel
        Dim tableArr As New ArrayList
        Dim i As Integer
        Dim strKey As String
        Dim temprs As ADODB.Recordset = Nothing
        Try
            Connection = conn
            shtName = shtName
            tableArr.Add(tableName)
            temprs = QY_common.getSheetData(Connection, shtName)
            i = 2
            Dim tableColl As New Collection
            ' Skips the first two records, so the first pair comes from the third record.
            temprs.MoveNext()
            temprs.MoveNext()
            ' Substring throws if the text is shorter than requested, and a DBNull cell becomes an
            ' empty string, so every cell read here must hold enough text. Each entry is a
            ' two-string array {key, value} stored under its key, and a repeated key makes
            ' Collection.Add throw.
            strKey = temprs.Fields(0).Value.ToString.Substring(0, 3)
            tableColl.Add(New String() _
                                 {strKey, temprs.Fields(2).Value.ToString.Substring(0, 1)}, strKey)
            temprs.MoveNext()
            strKey = temprs.Fields(0).Value.ToString.Substring(0, 3)
            tableColl.Add(New String() _
                                 {strKey, temprs.Fields(2).Value.ToString}, strKey)
            ' The same record carries a second key/value pair in fields 3 and 5.
            strKey = temprs.Fields(3).Value.ToString.Substring(0, 3)
            tableColl.Add(New String() _
                                 {strKey, temprs.Fields(5).Value.ToString.Substring(0, 1)}, strKey)
            temprs.MoveNext()
            strKey = temprs.Fields(0).Value.ToString.Substring(0, 3)
            ' Here the value keeps four characters; other entries keep one, two or the whole text.
            tableColl.Add(New String() _
                                 {strKey, temprs.Fields(2).Value.ToString.Substring(0, 4)}, strKey)
            strKey = temprs.Fields(3).Value.ToString.Substring(0, 3)
            tableColl.Add(New String() _
                                 {strKey, temprs.Fields(5).Value.ToString.Substring(0, 1)}, strKey)
            temprs.MoveNext()
            strKey = temprs.Fields(0).Value.ToString.Substring(0, 3)
            tableColl.Add(New String() _
                                 {strKey, temprs.Fields(2).Value.ToString}, strKey)
            strKey = temprs.Fields(3).Value.ToString.Substring(0, 3)
            tableColl.Add(New String() _
                                 {strKey, temprs.Fields(5).Value.ToString.Substring(0, 1)}, strKey)
            temprs.MoveNext()
            strKey = temprs.Fields(0).Value.ToString.Substring(0, 3)
            tableColl.Add(New String() _
                                 {strKey, temprs.Fields(2).Value.ToString}, strKey)
            strKey = temprs.Fields(3).Value.ToString.Substring(0, 3)
            tableColl.Add(New String() _
                                 {strKey, temprs.Fields(5).Value.ToString.Substring(0, 1)}, strKey)
            ' Two moves step over the eighth record, so the next pair comes from the ninth.
            temprs.MoveNext()
            temprs.MoveNext()
            strKey = temprs.Fields(0).Value.ToString.Substring(0, 3)
            tableColl.Add(New String() _
                                  {strKey, temprs.Fields(2).Value.ToString.Substring(0, 2)}, strKey)
            temprs.MoveNext()
            strKey = temprs.Fields(0).Value.ToString.Substring(0, 3)
            tableColl.Add(New String() _
                                 {strKey, temprs.Fields(2).Value.ToString}, strKey)
            strKey = temprs.Fields(3).Value.ToString.Substring(0, 3)
            tableColl.Add(New String() _
                                 {strKey, temprs.Fields(5).Value.ToString}, strKey)
            temprs.MoveNext()
            strKey = temprs.Fields(0).Value.ToString.Substring(0, 3)
            tableColl.Add(New String() _
                                 {strKey, temprs.Fields(2).Value.ToString.Substring(0, 1)}, strKey)
            strKey = temprs.Fields(3).Value.ToString.Substring(0, 3)
            tableColl.Add(New String() _
                                 {strKey, temprs.Fields(5).Value.ToString.Substring(0, 1)}, strKey)
            temprs.MoveNext()
            strKey = temprs.Fields(0).Value.ToString.Substring(0, 3)
            tableColl.Add(New String() _
                                  {strKey, temprs.Fields(2).Value.ToString.Substring(0, 2)}, strKey)
            temprs.MoveNext()
            strKey = temprs.Fields(0).Value.ToString.Substring(0, 3)
            tableColl.Add(New String() _
                                  {strKey, temprs.Fields(2).Value.ToString.Substring(0, 2)}, strKey)
            temprs.MoveNext()
            strKey = temprs.Fields(0).Value.ToString.Substring(0, 3)
            tableColl.Add(New String() _
                                 {strKey, temprs.Fields(2).Value.ToString.Substring(0, 1)}, strKey)

            temprs.MoveNext()
            strKey = temprs.Fields(0).Value.ToString.Substring(0, 3)
            tableColl.Add(New String() _
                                 {strKey, temprs.Fields(2).Value.ToString.Substring(0, 1)}, strKey)
            ' The caller's table name heads this first table, ahead of the collection, before both
            ' go to cwbb.
            tableArr.Add(tableColl)
            QY_data.cwbb.add(tableArr)

            ' The cursor is on the fifteenth record, the last one read; five moves skip four more
            ' records, so the first loop starts on the twentieth.
            temprs.MoveNext()
            temprs.MoveNext()
            temprs.MoveNext()
            temprs.MoveNext()
            temprs.MoveNext()

            tableColl = New Collection
            tableArr = New ArrayList
            tableArr.Add("SB_NDSDS_2014_JCXX_GD")
            i = 0
            ' Reads exactly five records. A record whose field 0 is DBNull is skipped, but i still
            ' advances, so keys keep their positions: a blank second record leaves keys 0, 2, 3
            ' and 4.
            Do While i < 5
                If Not IsDBNull(temprs.Fields(0).Value) Then
                    ' Each row holds the index, field 0, the first two characters of field 1,
                    ' field 3, the first three characters of field 4, then fields 5 and 6.
                    Dim colArr As New ArrayList
                    colArr.Add(i)
                    colArr.Add(temprs.Fields(0).Value.ToString)
                    colArr.Add(temprs.Fields(1).Value.ToString.Substring(0, 2))
                    colArr.Add(temprs.Fields(3).Value.ToString)
                    colArr.Add(temprs.Fields(4).Value.ToString.Substring(0, 3))
                    colArr.Add(temprs.Fields(5).Value.ToString)
                    colArr.Add(temprs.Fields(6).Value.ToString)
                    tableColl.Add(colArr, i)
                End If
                temprs.MoveNext()
                i = i + 1
            Loop
            tableArr.Add(tableColl)
            QY_data.cwbb.add(tableArr)

            ' After the loop the cursor is on the 25th record; three moves skip it and the next
            ' two, so the second table starts on the 28th record.
            temprs.MoveNext()
            temprs.MoveNext()
            temprs.MoveNext()

            tableColl = New Collection
            tableArr = New ArrayList
            tableArr.Add("SB_NDSDS_2014_JCXX_DWTZ")
            i = 0
            ' Stops at the first record whose field 0 is DBNull, or after five rows. And evaluates
            ' both sides, so field 0 is still read when i reaches 5.
            Do While i < 5 And Not IsDBNull(temprs.Fields(0).Value)
                Dim colArr As New ArrayList
                colArr.Add(i)
                colArr.Add(temprs.Fields(0).Value.ToString)
                colArr.Add(temprs.Fields(1).Value.ToString)
                ' Field 4 and the three-character prefix of field 3 appear here in the reverse of
                ' the first loop's order.
                colArr.Add(temprs.Fields(4).Value.ToString)
                colArr.Add(temprs.Fields(3).Value.ToString.Substring(0, 3))
                colArr.Add(temprs.Fields(5).Value.ToString)
                colArr.Add(temprs.Fields(6).Value.ToString)
                tableColl.Add(colArr, i)
                temprs.MoveNext()
                i = i + 1
            Loop
            tableArr.Add(tableColl)
            QY_data.cwbb.add(tableArr)
        Catch ex As Exception
            Throw ex
        Finally
            If temprs IsNot Nothing AndAlso ADODB.ObjectStateEnum.adStateOpen = temprs.State Then
                temprs.Close()
            End If
        End Try
    End Sub

End Class
