''' <summary>
''' Reads the workbook at filepath through BusinessTaxReportLoader, calling Init and then getAll
''' once the connection is open; the connection is closed even if either call throws.
''' </summary>
Public Class importYYS
    Inherits importFile
    Public Sub New()
        MyBase.new()
    End Sub
    Public Overrides Sub check()
        If (Me.filepath = "") Then
            Return
        End If
        BusinessTaxReportLoader.openConn(Me.filepath)
        Try
            BusinessTaxReportLoader.Init()
            BusinessTaxReportLoader.getAll()
        Catch objException As Exception
            Throw objException
        Finally
            BusinessTaxReportLoader.closeConn()
        End Try
    End Sub
End Class
