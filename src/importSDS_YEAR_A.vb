''' <summary>
''' Flags itself with isSds, then runs NdsdsDataExporter over the workbook at filepath, skipping an
''' empty path and closing the connection whether or not getAll throws.
''' </summary>
Public Class importSDS_YEAR_A
    Inherits importFile
    Public Sub New()
        MyBase.new()
        isCwbb = False
        isSds = True
    End Sub
    Public Overrides Sub check()
        If (Me.filepath = "") Then
            Return
        End If
        NdsdsDataExporter.openConn(Me.filepath)
        Try
            NdsdsDataExporter.getAll()
        Catch objException As Exception
            Throw objException
        Finally
            NdsdsDataExporter.closeConn()
        End Try
    End Sub
End Class
