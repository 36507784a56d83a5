''' <summary>
''' Reads the workbook at filepath through EnterprisePropertyTaxImport when a path is set, opening
''' the connection first and closing it in Finally even if getAll throws.
''' </summary>
Public Class importFCS_2015
    Inherits importFile
    Public Sub New()
        MyBase.new()
    End Sub
    Public Overrides Sub check()
        If (Me.filepath = "") Then
            Return
        End If
        EnterprisePropertyTaxImport.openConn(Me.filepath)
        Try
            EnterprisePropertyTaxImport.getAll()
        Catch objException As Exception
            Throw objException
        Finally
            EnterprisePropertyTaxImport.closeConn()
        End Try
    End Sub
End Class
