''' <summary>
''' Reads the workbook at filepath through QY_SDSB_2015 with the monthly/quarterly period "月季度";
''' importSDS_YEAR_B uses the same loader with "年度".
''' </summary>
Public Class importSDS_MONTHQUARTER_B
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
        QY_SDSB_2015.openConn(Me.filepath)
        Try
            QY_SDSB_2015.getAll("月季度")
        Catch objException As Exception
            Throw objException
        Finally
            QY_SDSB_2015.closeConn()
        End Try
    End Sub
End Class
