''' <summary>
''' Reads the workbook at filepath through StampDutyImport, skipping an empty path; Finally closes
''' the connection whether getAll succeeds or throws.
''' </summary>
Public Class importYHS
    Inherits importFile
    Public Sub New()
        MyBase.new()
    End Sub
    Public Overrides Sub check()
        If Me.filepath = "" Then
            Return
        End If
        StampDutyImport.openConn(Me.filepath)
        Try
            StampDutyImport.getAll()
        Catch objException As Exception
            Throw objException
        Finally
            StampDutyImport.closeConn()
        End Try
    End Sub
End Class
