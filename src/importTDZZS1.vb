''' <summary>
''' Reads the workbook at filepath through LandValueTaxImporter when a path is set; Finally closes
''' the connection whether getAll succeeds or throws.
''' </summary>
Public Class importTDZZS1
    Inherits importFile
    Public Sub New()
        MyBase.new()
    End Sub
    Public Overrides Sub check()
        If (Me.filepath = "") Then
            Return
        End If
        LandValueTaxImporter.openConn(Me.filepath)
        Try
            LandValueTaxImporter.getAll()
        Catch objException As Exception
            Throw objException
        Finally
            LandValueTaxImporter.closeConn()
        End Try
    End Sub
End Class
