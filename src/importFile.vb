''' <summary>
''' Base for the import types: holds a file name, path and flags, passes the path to OpenFile for
''' opening and open-state checks, and copies or deletes a template copy; subclasses override check
''' to read the file.
''' </summary>
Public Class importFile
    Public filename As String
    Public filepath As String
    Public isCwbb As Boolean = False
    Public isSds As Boolean = False
    Public isEnter As Boolean = False
    Public Function isOpen()
        Return OpenFile.hasOpen(filepath)
    End Function
    Public Overridable Sub open()
        OpenFile.openExcel(filepath)
    End Sub
    Public Overridable Function isInput()
        isEnter = System.IO.File.Exists(filepath)
        Return isEnter
    End Function
    Public Overridable Sub fileCopy()
        Dim fileTrg As String = QY_data.filePath & "\" & filename & ".xls"
        Dim fileSrc As String = Application.StartupPath & "\template\" & filename & ".xls"
        ' Copies the template only when filepath does not exist; File.Copy throws if the target
        ' already exists.
        If Not System.IO.File.Exists(filepath) Then
            System.IO.File.Copy(fileSrc, fileTrg)
        End If
    End Sub
    Public Overridable Sub fileDel()
        System.IO.File.Delete(QY_data.filePath & "\" & filename & ".xls")

    End Sub
    Public Overridable Sub check()

    End Sub
End Class
