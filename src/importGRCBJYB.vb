''' <summary>
''' Hands a non-empty filepath to TaxDeclarationExporter.ExportContractLeaseTax; no connection is
''' opened or closed here.
''' </summary>
Public Class importGRCBJYB
    Inherits importFile
    Public Sub New()
        MyBase.new()
    End Sub
    Public Overrides Sub check()
        If Me.filepath = "" Then
            Return
        End If
        TaxDeclarationExporter.ExportContractLeaseTax(Me.filepath)
    End Sub
End Class
