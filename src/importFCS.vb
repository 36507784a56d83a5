''' <summary>
''' Reads the workbook at filepath through QY_FCS, skipping an empty path; the connection is closed
''' in Finally whether getAll succeeds or throws.
''' </summary>
Public Class importFCS
    Inherits importFile
    Public Sub New()
        MyBase.new()
    End Sub
    Public Overrides Sub check()
        If (Me.filepath = "") Then
            Return
        End If
        QY_FCS.openConn(Me.filepath)
        Try
            QY_FCS.getAll()
        Catch objException As Exception
            Throw objException
        Finally
            QY_FCS.closeConn()
        End Try
    End Sub
End Class
