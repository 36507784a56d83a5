Imports ADODB

''' <summary>
''' The older 房产税 return (SB_FCSCZFWNS): sheet "房产税纳税申报表", column A 行次, B 房产坐落, C..J as on
''' the 2015 return sheet (C 房产原值, D 出租房产原值 or 申报租金收入, E 计税比例, F 税率, G 本期应纳税额,
''' H 本期减免税额, I 本期已缴税额, J 本期应补（退）税额). Lines under the heading holding "从租" are 从租计征,
''' those before it 从价计征; a line with B "合计" totals the lines of its part above it. Adds
''' {"SB_FCSCZFWNS", rows}, rows {行次, B, C..J}. Cells and arithmetic go through
''' EnterprisePropertyTaxImport.changeStr and equalRlt.
''' </summary>
Public Class QY_FCS
    Private Shared cn As Connection
    Private Const shtName As String = "房产税纳税申报表"

    Public Shared Sub openConn(ByVal filePath As String)
        cn = OpenFile.getConnection(filePath, True)
    End Sub

    Public Shared Sub getAll()
        Dim rows As New Collection
        Dim czjz As Boolean = False
        Dim sums(9) As Double
        Dim row As Integer = 2
        Dim oRst As Recordset = QY_common.getSheetData(cn, shtName)
        ' changeStr and equalRlt name their messages after this sheet.
        EnterprisePropertyTaxImport.shtName = shtName
        Do While Not oRst.EOF
            Dim hc As Object = oRst.Fields(0).Value
            If Not IsDBNull(hc) AndAlso hc.ToString.Contains("从租") Then czjz = True
            If Not IsDBNull(hc) AndAlso IsNumeric(hc) AndAlso Not rows.Contains(CStr(CInt(hc))) Then
                Dim lst As New ArrayList
                lst.Add(CStr(CInt(hc)))
                lst.Add(oRst.Fields(1).Value.ToString)
                For i As Integer = 2 To 9
                    lst.Add(EnterprisePropertyTaxImport.changeStr(oRst.Fields(i).Value))
                Next
                If "合计" = lst(1) Then
                    For Each i As Integer In New Integer() {2, 3, 6, 7, 8, 9}
                        EnterprisePropertyTaxImport.equalRlt(Val(lst(i)), sums(i), row, i + 1)
                    Next
                    sums = New Double(9) {}
                Else
                    If czjz Then
                        EnterprisePropertyTaxImport.equalRlt(Val(lst(6)), Val(lst(3)) * Val(lst(5)), row, 7)
                    Else
                        EnterprisePropertyTaxImport.equalRlt(Val(lst(6)), (Val(lst(2)) - Val(lst(3))) * Val(lst(4)) * Val(lst(5)) / 12, row, 7)
                    End If
                    For i As Integer = 2 To 9
                        sums(i) += Val(lst(i))
                    Next
                End If
                EnterprisePropertyTaxImport.equalRlt(Val(lst(9)), Val(lst(6)) - Val(lst(7)) - Val(lst(8)), row, 10)
                rows.Add(lst.ToArray(GetType(String)), lst(0))
            End If
            row = row + 1
            oRst.MoveNext()
        Loop
        oRst.Close()

        Dim ar As New ArrayList
        ar.Add("SB_FCSCZFWNS")
        ar.Add(rows)
        QY_data.cwbb.Add(ar)
    End Sub

    Public Shared Sub closeConn()
        cn.Close()
    End Sub
End Class
