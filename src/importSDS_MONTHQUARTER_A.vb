''' <summary>
''' Sets isSds and clears isCwbb, the reverse of importCWBB, then reads the workbook at filepath
''' through QY_SDSA_MONTHQUARTER_2015, closing the connection even if getAll throws.
''' </summary>
Public Class importSDS_MONTHQUARTER_A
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
        QY_SDSA_MONTHQUARTER_2015.openConn(Me.filepath)
        Try
            QY_SDSA_MONTHQUARTER_2015.getAll()
        Catch objException As Exception
            Throw objException
        Finally
            QY_SDSA_MONTHQUARTER_2015.closeConn()
        End Try
    End Sub
End Class
