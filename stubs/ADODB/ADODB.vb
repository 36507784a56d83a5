' Stand-in for the COM ADODB library plus the Jet OLEDB 4.0 "Excel 8.0" reader, which are not
' available here. Read-only: it opens the .xls named by the connection string through NPOI and
' answers "SELECT * FROM [sheet$]" and "SELECT [a],[b] FROM [sheet$]" the way Jet does with
' HDR=Yes;IMEX=1 (row 1 names the fields, every non-empty cell comes back as text, empty cells
' as DBNull). Only the members that src/ calls exist.
Imports System.Globalization
Imports System.IO
Imports System.Linq
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports NPOI.SS.UserModel

Namespace ADODB

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenForwardOnly = 0
        adOpenKeyset = 1
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockReadOnly = 1
        adLockPessimistic = 2
        adLockOptimistic = 3
        adLockBatchOptimistic = 4
    End Enum

    Public Enum ObjectStateEnum
        adStateOpen = 1
    End Enum

    Friend Module Errors
        ' Messages and HRESULTs as ADODB / Jet report them.
        Friend Function Fail(hr As Integer, msg As String) As Exception
            Return New COMException(msg, hr)
        End Function
        Friend Function Closed() As Exception
            Return Fail(&H800A0E78, "Operation is not allowed when the object is closed.")
        End Function
    End Module

    Public Class Connection
        Private _wb As IWorkbook

        Public ReadOnly Property State As Integer
            Get
                Return If(_wb Is Nothing, 0, 1)
            End Get
        End Property

        ''' <summary>
        ''' UserID, Password and Options are ignored, and only Data Source is read from the
        ''' connection string. Provider and Extended Properties are never checked, so the HDR=Yes,
        ''' IMEX=1 reading applies whatever the string says, where ADODB would act on them.
        ''' </summary>
        Public Sub Open(Optional ConnectionString As String = "", Optional UserID As String = "",
                        Optional Password As String = "", Optional Options As Integer = -1)
            If _wb IsNot Nothing Then Throw Fail(&H800A0E79, "Operation is not allowed when the object is open.")
            If String.IsNullOrEmpty(ConnectionString) Then
                Throw Fail(&H80004005, "[Microsoft][ODBC Driver Manager] Data source name not found and no default driver specified")
            End If
            Dim m = Regex.Match(ConnectionString, "Data Source\s*=\s*(?:'([^']*)'|""([^""]*)""|([^;]*))", RegexOptions.IgnoreCase)
            Dim path = If(m.Success, (m.Groups(1).Value & m.Groups(2).Value & m.Groups(3).Value).Trim(), "")
            If path = "" Then Throw Fail(&H80004005, "Could not find installable ISAM.")
            Using fs As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                _wb = WorkbookFactory.Create(fs)
            End Using
        End Sub

        Public Sub Close()
            If _wb Is Nothing Then Throw Closed()
            _wb.Close()
            _wb = Nothing
        End Sub

        ''' <summary>
        ''' RecordsAffected is never assigned and Options is ignored, unlike ADODB's
        ''' Connection.Execute, which fills in the former and uses the latter.
        ''' </summary>
        Public Function Execute(CommandText As String, Optional ByRef RecordsAffected As Object = Nothing,
                                Optional Options As Integer = -1) As Recordset
            Dim rs As New RecordsetClass()
            rs.Open(CommandText, Me)
            Return rs
        End Function

        ' Runs the SELECT and returns the field names and the records (all values String or DBNull).
        Friend Sub Query(sql As String, ByRef names As String(), ByRef rows As List(Of Object()))
            If _wb Is Nothing Then
                Throw Fail(&H800A0E7D, "The connection cannot be used to perform this operation. It is either closed or invalid in this context.")
            End If
            Dim m = Regex.Match(sql, "^\s*SELECT\s+(.+?)\s+FROM\s+\[([^\]]+)\$\]\s*;?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If Not m.Success Then Throw Fail(&H80040E14, "Syntax error in query.  Incomplete query clause.")
            Dim idx = _wb.GetSheetIndex(m.Groups(2).Value)
            If idx < 0 Then
                Throw Fail(&H80040E37, "The Microsoft Jet database engine could not find the object '" & m.Groups(2).Value &
                           "$'.  Make sure the object exists and that you spell its name and the path name correctly.")
            End If
            Dim sheet = _wb.GetSheetAt(idx)
            Dim ev = _wb.GetCreationHelper().CreateFormulaEvaluator()
            ' Jet's table is the sheet's used range: as many columns as the widest row, blank
            ' header cells named F<n>.
            Dim width = 0
            For r = 0 To sheet.LastRowNum
                Dim row = sheet.GetRow(r)
                If row IsNot Nothing Then width = Math.Max(width, CInt(row.LastCellNum))
            Next
            Dim header = sheet.GetRow(0)
            Dim all(width - 1) As String
            For c = 0 To width - 1
                Dim v = CellText(If(header Is Nothing, Nothing, header.GetCell(c)), ev)
                all(c) = If(v Is DBNull.Value, "F" & (c + 1), CStr(v))
            Next
            Dim cols As New List(Of Integer)
            Dim list = m.Groups(1).Value.Trim()
            If list = "*" Then
                For c = 0 To width - 1 : cols.Add(c) : Next
            Else
                For Each part In list.Split(","c)
                    Dim name = part.Trim()
                    If name.StartsWith("[") AndAlso name.EndsWith("]") Then name = name.Substring(1, name.Length - 2)
                    Dim c = Array.FindIndex(all, Function(h) String.Equals(h, name, StringComparison.OrdinalIgnoreCase))
                    If c < 0 Then Throw Fail(&H80040E10, "No value given for one or more required parameters.")
                    cols.Add(c)
                Next
            End If
            names = cols.Select(Function(c) all(c)).ToArray()
            rows = New List(Of Object())
            For r = 1 To sheet.LastRowNum
                Dim row = sheet.GetRow(r)
                rows.Add(cols.Select(Function(c) CellText(If(row Is Nothing, Nothing, row.GetCell(c)), ev)).ToArray())
            Next
        End Sub

        ' A cell as Jet returns it with IMEX=1: text, or DBNull when empty.
        Private Shared Function CellText(cell As ICell, ev As IFormulaEvaluator) As Object
            If cell Is Nothing Then Return DBNull.Value
            Dim t = cell.CellType
            If t = CellType.Formula Then
                Try
                    t = cell.CachedFormulaResultType
                Catch
                    Dim cv = ev.Evaluate(cell)
                    Select Case cv.CellType
                        Case CellType.Numeric : Return NumText(cv.NumberValue, cell)
                        Case CellType.String : Return If(cv.StringValue = "", DBNull.Value, CObj(cv.StringValue))
                        Case CellType.Boolean : Return If(cv.BooleanValue, "True", "False")
                        Case Else : Return DBNull.Value
                    End Select
                End Try
            End If
            Select Case t
                Case CellType.Numeric : Return NumText(cell.NumericCellValue, cell)
                Case CellType.String
                    Dim s = cell.StringCellValue
                    Return If(String.IsNullOrEmpty(s), DBNull.Value, CObj(s))
                Case CellType.Boolean : Return If(cell.BooleanCellValue, "True", "False")
                Case Else : Return DBNull.Value ' blank, error
            End Select
        End Function

        Private Shared Function NumText(d As Double, cell As ICell) As String
            If DateUtil.IsCellDateFormatted(cell) Then Return DateUtil.GetJavaDate(d).ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
            Return d.ToString("G15", CultureInfo.InvariantCulture)
        End Function
    End Class

    Public Class ConnectionClass
        Inherits Connection
    End Class

    Public Class Recordset
        Private _names As String()
        Private _rows As List(Of Object())
        Private _pos As Integer
        Private ReadOnly _fields As New Fields(Me)

        Public ReadOnly Property State As Integer
            Get
                Return If(_rows Is Nothing, 0, 1)
            End Get
        End Property

        ''' <summary>
        ''' CursorType, LockType and Options are ignored here. ActiveConnection must be a Connection
        ''' object, whereas ADODB's Recordset.Open also accepts a connection string.
        ''' </summary>
        Public Sub Open(Source As Object, ActiveConnection As Object,
                        Optional CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified,
                        Optional LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified,
                        Optional Options As Integer = -1)
            If _rows IsNot Nothing Then Throw Fail(&H800A0E79, "Operation is not allowed when the object is open.")
            Dim conn = TryCast(ActiveConnection, Connection)
            If conn Is Nothing Then
                Throw Fail(&H800A0BB9, "Arguments are of the wrong type, are out of acceptable range, or are in conflict with one another.")
            End If
            conn.Query(CStr(Source), _names, _rows)
            _pos = 0
        End Sub

        Public Sub Close()
            If _rows Is Nothing Then Throw Closed()
            _rows = Nothing
            _names = Nothing
        End Sub

        Public ReadOnly Property EOF As Boolean
            Get
                If _rows Is Nothing Then Throw Closed()
                Return _pos >= _rows.Count
            End Get
        End Property

        Public Sub MoveNext()
            If EOF Then Throw NoRecord()
            _pos += 1
        End Sub

        Public ReadOnly Property Fields As Fields
            Get
                Return _fields
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Return _fields(Index)
            End Get
        End Property

        Friend ReadOnly Property FieldCount As Integer
            Get
                Return If(_names Is Nothing, 0, _names.Length)
            End Get
        End Property

        Friend Function FieldIndex(index As Object) As Integer
            Dim i = -1
            If TypeOf index Is String Then
                If _names IsNot Nothing Then i = Array.FindIndex(_names, Function(n) String.Equals(n, CStr(index), StringComparison.OrdinalIgnoreCase))
            ElseIf index IsNot Nothing Then
                i = CInt(index)
            End If
            If i < 0 OrElse i >= FieldCount Then
                Throw Fail(&H800A0CC1, "Item cannot be found in the collection corresponding to the requested name or ordinal.")
            End If
            Return i
        End Function

        Friend Function CurrentValue(i As Integer) As Object
            If EOF Then Throw NoRecord()
            Return _rows(_pos)(i)
        End Function

        Private Shared Function NoRecord() As Exception
            Return Fail(&H800A0BCD, "Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
        End Function
    End Class

    Public Class RecordsetClass
        Inherits Recordset
    End Class

    Public Class Fields
        Private ReadOnly _rs As Recordset

        Friend Sub New(rs As Recordset)
            _rs = rs
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _rs.FieldCount
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Return New Field(_rs, _rs.FieldIndex(Index))
            End Get
        End Property
    End Class

    ' Like ADODB's Field, Value reads the recordset's current record at the time it is read.
    Public Class Field
        Private ReadOnly _rs As Recordset
        Private ReadOnly _i As Integer

        Friend Sub New(rs As Recordset, i As Integer)
            _rs = rs
            _i = i
        End Sub

        ''' <summary>
        ''' Value can only be read in this stub, while ADODB's Field.Value can also be assigned.
        ''' </summary>
        Public ReadOnly Property Value As Object
            Get
                Return _rs.CurrentValue(_i)
            End Get
        End Property
    End Class

End Namespace
