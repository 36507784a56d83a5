Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

''' <summary>Writes the workbooks the tests feed to the checkers.</summary>
Public Module Xls
    ''' <summary>A fresh folder under the temp folder.</summary>
    Public Function TempDir() As String
        Dim d = Path.Combine(Path.GetTempPath(), "itc_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>A workbook shipped in template\ beside the program, or a new one.</summary>
    Public Function Book(Optional template As String = Nothing) As HSSFWorkbook
        If template Is Nothing Then Return New HSSFWorkbook()
        Using fs = File.OpenRead(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "template", template & ".xls"))
            Return New HSSFWorkbook(fs)
        End Using
    End Function

    ''' <summary>Sets cells by reference, e.g. Put(wb, "年度", "F7", 1, "G7", 1000); Nothing deletes the cell's row.</summary>
    Public Sub Put(wb As IWorkbook, sheet As String, ParamArray refsAndValues() As Object)
        Dim sh = If(wb.GetSheet(sheet), wb.CreateSheet(sheet))
        For i = 0 To refsAndValues.Length - 1 Step 2
            Dim ref As New CellReference(CStr(refsAndValues(i)))
            Dim row = If(sh.GetRow(ref.Row), sh.CreateRow(ref.Row))
            Dim v = refsAndValues(i + 1)
            If v Is Nothing Then sh.RemoveRow(row) : Continue For
            Dim cell = If(row.GetCell(ref.Col), row.CreateCell(ref.Col))
            If TypeOf v Is String Then cell.SetCellValue(CStr(v)) Else cell.SetCellValue(CDbl(v))
        Next
    End Sub

    Public Function Save(wb As IWorkbook, dir As String, name As String) As String
        Dim p = Path.Combine(dir, name & ".xls")
        Using fs = File.Create(p)
            wb.Write(fs)
        End Using
        Return p
    End Function
End Module
