Imports System.IO
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel
Imports Xunit

' The ADODB stand-in (stubs/ADODB) must read .xls sheets as Jet OLEDB does with HDR=Yes;IMEX=1.
Public Class AdodbStubTests

    ' Writes an .xls to a temp folder; rows(r)(c) Nothing leaves the cell missing, a String starting
    ' with "=" becomes a formula, Date a yyyy-mm-dd formatted number.
    Private Shared Function MakeXls(sheetName As String, ParamArray rows As Object()()) As String
        Dim wb As New HSSFWorkbook()
        Dim sh = wb.CreateSheet(sheetName)
        Dim dateStyle = wb.CreateCellStyle()
        dateStyle.DataFormat = wb.CreateDataFormat().GetFormat("yyyy-mm-dd")
        For r = 0 To rows.Length - 1
            If rows(r) Is Nothing Then Continue For
            Dim row = sh.CreateRow(r)
            For c = 0 To rows(r).Length - 1
                Dim v = rows(r)(c)
                If v Is Nothing Then Continue For
                Dim cell = row.CreateCell(c)
                If TypeOf v Is Date Then
                    cell.SetCellValue(CDate(v)) : cell.CellStyle = dateStyle
                ElseIf TypeOf v Is String AndAlso CStr(v).StartsWith("=") Then
                    cell.SetCellFormula(CStr(v).Substring(1))
                ElseIf TypeOf v Is String Then
                    cell.SetCellValue(CStr(v))
                ElseIf TypeOf v Is Boolean Then
                    cell.SetCellValue(CBool(v))
                Else
                    cell.SetCellValue(CDbl(v))
                End If
            Next
        Next
        HSSFFormulaEvaluator.EvaluateAllFormulaCells(wb) ' Excel saves formula results
        Dim dir = Path.Combine(Path.GetTempPath(), "adodbstub_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim file = Path.Combine(dir, "t.xls")
        Using fs As New FileStream(file, FileMode.Create)
            wb.Write(fs)
        End Using
        Return file
    End Function

    Private Shared Function OpenConn(file As String) As ADODB.Connection
        Dim conn As ADODB.Connection = New ADODB.ConnectionClass()
        conn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" & file & "';Extended Properties='Excel 8.0;HDR=Yes;IMEX=1';", "", "", -1)
        Return conn
    End Function

    <Fact>
    Public Sub SelectStar_FollowsJetRowAndCellRules()
        Dim file = MakeXls("S",
            New Object() {"a", "b", "c", Nothing, "e"},
            New Object() {1234.5, "x", New Date(2020, 3, 5), "", 3},
            Nothing,
            New Object() {0.1, "=A2*2", "=""t""&B2", Nothing, True})
        Dim conn = OpenConn(file)
        Assert.Equal(1, conn.State)
        Dim rs = conn.Execute("SELECT * FROM [S$]")
        Assert.Equal(5, rs.Fields.Count) ' blank header D counts up to the last header cell
        Assert.False(rs.EOF)
        Assert.Equal("1234.5", rs.Fields(0).Value)
        Assert.Equal("x", rs.Fields(1).Value)
        Assert.Equal("2020-03-05", rs.Fields(2).Value)
        Assert.Equal(DBNull.Value, rs.Fields(3).Value) ' empty string
        Assert.Equal("3", rs(4).Value)
        rs.MoveNext()
        For i = 0 To 4 ' missing row inside the range
            Assert.Equal(DBNull.Value, rs.Fields(i).Value)
        Next
        rs.MoveNext()
        Assert.Equal("0.1", rs.Fields(0).Value)
        Assert.Equal("2469", rs.Fields(1).Value)
        Assert.Equal("tx", rs.Fields(2).Value)
        Assert.Equal(DBNull.Value, rs.Fields(3).Value) ' missing cell
        Assert.Equal("True", rs.Fields(4).Value)
        rs.MoveNext()
        Assert.True(rs.EOF)
        rs.Close()
        conn.Close()
        Assert.Equal(0, conn.State)
    End Sub

    <Fact>
    Public Sub SelectNamedColumns_ExactHeaderText()
        Dim file = MakeXls("人员", New Object() {"工号", "国籍 ", "姓名"}, New Object() {7, "中国", "张三"})
        Dim conn = OpenConn(file)
        Dim rs As New ADODB.Recordset
        rs.Open("SELECT [姓名],[国籍 ] FROM [人员$]", conn, 3, -1)
        Assert.Equal(2, rs.Fields.Count)
        Assert.Equal("张三", rs.Fields(0).Value)
        Assert.Equal("中国", rs.Fields(1).Value)
        rs.Close()
        Assert.ThrowsAny(Of Exception)(Sub() rs.Open("SELECT [国籍] FROM [人员$]", conn, ADODB.CursorTypeEnum.adOpenStatic))
        conn.Close()
    End Sub

    <Fact>
    Public Sub Errors_MissingSheet_EmptyConnectionString_ReadAfterEof()
        Dim file = MakeXls("S", New Object() {"a"}, New Object() {"v"})
        Dim closed As New ADODB.Connection
        Assert.ThrowsAny(Of Exception)(Sub() closed.Open("", "", "", -1))
        Assert.ThrowsAny(Of Exception)(Sub() closed.Open(Nothing, "", "", -1))
        Assert.Equal(0, closed.State)
        Dim conn = OpenConn(file)
        Assert.ThrowsAny(Of Exception)(Sub() conn.Execute("SELECT * FROM [Nope$]"))
        Dim rs As ADODB.Recordset = New ADODB.RecordsetClass
        rs.Open("SELECT * FROM [S$]", conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified, -1)
        Assert.ThrowsAny(Of Exception)(Function() rs.Fields(1))
        rs.MoveNext()
        Assert.True(rs.EOF)
        Assert.ThrowsAny(Of Exception)(Function() rs.Fields(0).Value)
        rs.Close()
        conn.Close()
    End Sub

End Class
