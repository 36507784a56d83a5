''' <summary>
''' Works on a tab-separated text file instead of a template workbook: isInput restores rows of
''' QY_data.wsbbLst from it, check packs every row into QY_data.cwbb under "DZBS_WFBSB", and fileDel
''' saves through QY_common before deleting wfb.dat.
''' </summary>
Public Class importWfb
    Inherits importFile
    Public Sub New()
        MyBase.new()
    End Sub
    Public Overrides Function isInput()
        If System.IO.File.Exists(filepath) Then
            Dim buffer As String = My.Computer.FileSystem.ReadAllText(filepath)
            Dim lineArr() As String
            ' Splits on CR only, and lines under five characters are skipped; each other line's
            ' first two tab fields pick the first matching row, which restores itself from all the
            ' fields.
            lineArr = buffer.Split(vbCr)

            For Each lines As String In lineArr
                If 5 <= lines.Length() Then
                    Dim cls() As String
                    cls = lines.Split(vbTab)

                    For Each idx As TaxDeclarationRow In QY_data.wsbbLst
                        If idx.Equal(cls(0), cls(1)) Then
                            idx.restoreObject(cls)
                            GoTo goon
                        End If
                    Next
                End If
goon:
            Next
            ' True whenever the file exists, even if no line matched; unlike the base version,
            ' isEnter is not updated here.
            Return True
        End If
        Return False
    End Function
    Public Overrides Sub check()
        Dim errmsg As New ArrayList
        Dim list2005 As New Collection()

        Dim idx As Integer
        Dim idxObj As TaxDeclarationRow
        For idx = 0 To QY_data.wsbbLst.Count - 1
            Dim tmp(1) As String
            idxObj = QY_data.wsbbLst(idx)
            tmp(0) = idx
            tmp(1) = idxObj.ToString()
            list2005.Add(tmp, idx)
        Next

        errmsg.Add("DZBS_WFBSB")
        errmsg.Add(list2005)
        QY_data.cwbb.Add(errmsg)

    End Sub
    Public Overrides Sub fileCopy()

    End Sub
    Public Overrides Sub open()
        Dim frm As New Form3()
        frm.ShowDialog()
        frm.Dispose()

    End Sub
    Public Overrides Sub fileDel()
        ' Needs at least two entries in QY_data.info; the last two are used.
        Dim list2005 As Collection = QY_common.getJmyyLst(QY_data.info(QY_data.info.Length - 1))
        QY_common.setWfbSbData(QY_data.info(QY_data.info.Length - 2), list2005)
        System.IO.File.Delete(QY_data.filePath & "\wfb.dat")
    End Sub
End Class
