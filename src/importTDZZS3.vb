''' <summary>
''' Reads the workbook at filepath through IncomeTaxSheetLoader when a path is set; Finally closes
''' the connection whether getAll succeeds or throws.
''' </summary>
Public Class importTDZZS3
    Inherits importFile
    Public Sub New()
        MyBase.new()
    End Sub
    Public Overrides Sub check()
        If (Me.filepath = "") Then
            Return
        End If
        IncomeTaxSheetLoader.openConn(Me.filepath)
        Try
            IncomeTaxSheetLoader.getAll()
        Catch objException As Exception
            Throw objException
        Finally
            IncomeTaxSheetLoader.closeConn()
        End Try
    End Sub
End Class
