''' <summary>
''' Reads the workbook at filepath through QY_TDSYS, skipping an empty path; the Finally closes the
''' connection whether getAll succeeds or throws.
''' </summary>
Public Class importCZTDSYS
    Inherits importFile
    Public Sub New()
        MyBase.new()
    End Sub
    Public Overrides Sub check()
        If Me.filepath = "" Then
            Return
        End If
        QY_TDSYS.openConn(Me.filepath)
        Try
            QY_TDSYS.getAll()
        Catch objException As Exception
            Throw objException
        Finally
            QY_TDSYS.closeConn()
        End Try
    End Sub
End Class
