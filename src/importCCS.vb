''' <summary>
''' Runs one import pass over the workbook at filepath through TaxDeclarationImporter, skipping an
''' empty or unset path and closing the connection even when getAll throws.
''' </summary>
Public Class importCCS
    Inherits importFile
    Public Sub New()
        MyBase.new()
    End Sub
    Public Overrides Sub check()
        If (Me.filepath = "") Then
            Return
        End If
        TaxDeclarationImporter.openConn(Me.filepath)
        Try
            TaxDeclarationImporter.getAll()
        Catch objException As Exception
            Throw objException
        Finally
            TaxDeclarationImporter.closeConn()
        End Try
    End Sub
End Class
