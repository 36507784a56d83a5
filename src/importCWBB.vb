''' <summary>
''' Loads one of five financial-report groups from the workbook at filepath, chosen by typeIdx, and
''' for groups 1 and 3 checks key figures, adding messages to QY_data.errmsg. The connection opens
''' first, the chosen getSB_ calls run in order, and the Finally closes the connection after
''' success, an exception or an early exit.
''' </summary>
Public Class importCWBB
    Inherits importFile
    ''' <summary>
    ''' Selects the report group in check: 0 to 4 each run a group of loaders, and any other value
    ''' loads nothing.
    ''' </summary>
    Private _IDX As Int16
    Public Sub New()
        MyBase.new()
        isCwbb = True
        isSds = False
    End Sub
    ''' <summary>
    ''' Converts between String and the Int16 field, so a value must be numeric text within Int16
    ''' range or the assignment fails.
    ''' </summary>
    Public Property typeIdx() As String
        Get
            Return _IDX
        End Get
        Set(ByVal value As String)
            _IDX = value
        End Set
    End Property
    Public Overrides Sub check()
        If (Me.filepath = "") Then
            Return
        End If
        QY_CWBB.openConn(Me.filepath)
        Try
            Select Case (_IDX)
                Case 0
                    QY_CWBB.getSB_BXQYFBZXJLLB()
                    QY_CWBB.getSB_BXYLRB()
                    QY_CWBB.getSB_BXYZCFZB()
                Case 1
                    QY_CWBB.getSB_LRB()
                    QY_CWBB.getSB_XJLLB()
                    QY_CWBB.getSB_ZCFZB()

                    Dim lrb As Collection = New Collection()
                    Dim xjllb As Collection = New Collection()
                    Dim zcfzb As Collection = New Collection()
                    ' Picks the three sheets out of QY_data.cwbb, whose entries are pairs of a
                    ' sheet name and a Collection keyed by row; a missing name leaves the empty
                    ' Collection above, and a repeated name keeps the last match.
                    For Each vbElement As Object In QY_data.cwbb
                        If (("SB_LRB" = vbElement(0))) Then
                            lrb = vbElement(1)
                        ElseIf (("SB_XJLLB" = vbElement(0))) Then
                            xjllb = vbElement(1)
                        ElseIf (("SB_ZCFZB" = vbElement(0))) Then
                            zcfzb = vbElement(1)
                        End If
                    Next

                    ' Val reads blank or non-numeric text as 0, so empty cells count as zero, and
                    ' And evaluates all three lookups. Example: rows 14, 15 and 16 holding "0", ""
                    ' and "0.00" raise the message.
                    If (0 = Val(lrb("14")(1)) And 0 = Val(lrb("15")(1)) And 0 = Val(lrb("16")(1))) Then
                        QY_data.errmsg.add("利润表10至11行的【营业费用、管理费用、财务费用】的本月数不能同时为零")
                    End If

                    If (0 = Val(zcfzb("115")(2))) Then
                        QY_data.errmsg.add("资产负债表34行的【实收资本（或股本）】的期末数不能为零")
                        ' Exit Sub still runs the Finally block, so the connection is closed.
                        Exit Sub
                    End If

                Case 2
                    QY_CWBB.getSB_SSMBQYDWSRZCB()
                    QY_CWBB.getSB_SSMBQYDWZCFZB()
                Case 3
                    QY_CWBB.getSB_SSGSLRB()
                    QY_CWBB.getSB_SSGSXJLLB()
                    QY_CWBB.getSB_SSGSZCFZB()

                    Dim xjllb As Collection = New Collection()
                    Dim lrb As Collection = New Collection()
                    Dim zcfzb As Collection = New Collection()

                    For Each vbElement As Object In QY_data.cwbb
                        If (("SB_SSGSLRB" = vbElement(0))) Then
                            lrb = vbElement(1)
                        ElseIf (("SB_SSGSXJLLB" = vbElement(0))) Then
                            xjllb = vbElement(1)
                        ElseIf (("SB_SSGSZCFZB" = vbElement(0))) Then
                            zcfzb = vbElement(1)
                        End If
                    Next

                    If (0 = Val(lrb("4")(1)) And 0 = Val(lrb("5")(1)) And 0 = Val(lrb("6")(1))) Then
                        QY_data.errmsg.add("利润表8至10行的【销售费用、管理费用、财务费用】本期金额不能同时为零")
                    End If

                    If (0 = Val(zcfzb("59")(1))) Then
                        QY_data.errmsg.add("资产负债表30行的【实收资本（或股本）】的期末余额不能为零")
                    End If

                    ' Runs after the checks, so a failed check does not stop this sheet from
                    ' loading.
                    QY_CWBB.getSB_SYZQYB()
                Case 4
                    QY_CWBB.getSB_YHYLRB()
                    QY_CWBB.getSB_YHZCFZB()
            End Select
        Catch objException As Exception
            Throw objException
        Finally
            QY_CWBB.closeConn()
        End Try
    End Sub
End Class
