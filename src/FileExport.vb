''' <summary>
''' Writes the program's shared data to disk. export and exportQyFile build LF-separated text from
''' shared fields, append an MD5 hex string that GetMd5Hash computes over that text, and write the
''' result GBK-encoded and then Base64-wrapped. saveGsInfo uses the same encoding but adds no hash,
''' and exportErrFile writes plain lines. collectionSort gives exportQyFile its row order, and
''' createFolder builds a directory named from QY_data.nsrsbh and the previous month.
''' </summary>
Public Class FileExport
    Public Shared Function export(ByVal path As String)
        Dim fs As IO.FileStream = IO.File.Create(path)
        Dim sw As IO.StreamWriter = New IO.StreamWriter(fs)
        Dim fileText As New System.Text.StringBuilder()
        ' The version line has no "$" separator after it, unlike every later section.
        fileText.Append(QY_data.version & ControlChars.Lf)
        fileText.Append(CommonData.nsrsbh & Chr(9) & CommonData.nsrmc & Chr(10) & "$" & Chr(10))
        fileText.Append(CommonData.SSSQ_Q & Chr(9) & CommonData.SSSQ_Z & Chr(10) & "$" & Chr(10))

        ' Each array becomes one block of LF-joined lines closed by a "$" line, so a reader can
        ' split the file on "$" lines to recover the four arrays.
        fileText.Append(Join(CommonData.str, Chr(10)) & "$" & Chr(10))
        fileText.Append(Join(CommonData.strW, Chr(10)) & "$" & Chr(10))
        fileText.Append(Join(CommonData.srmx, Chr(10)) & "$" & Chr(10))
        fileText.Append(Join(CommonData.bgb, Chr(10)) & "$" & Chr(10))
        ' The hash covers everything written so far and is appended with no trailing newline, so
        ' it is always the text after the last "$" line.
        Dim md5code As String = GetMd5Hash(fileText.ToString())
        fileText.Append(md5code)
        sw.Write(Convert.ToBase64String(System.Text.Encoding.GetEncoding("GBK").GetBytes(fileText.ToString())))
        sw.Close()
        Return Nothing
    End Function

    Public Shared Function saveGsInfo(ByVal path As String)
        ' Creating the parent directory first lets File.Create succeed on a path whose folder does
        ' not exist yet.
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        Dim fs As IO.FileStream = IO.File.Create(path)
        Dim sw As IO.StreamWriter = New IO.StreamWriter(fs)

        Dim fileText As New System.Text.StringBuilder()
        For i As Integer = 0 To CommonData.fwjryLst.Count - 1
            fileText.Append(CommonData.fwjryLst.Item(i).ToString & Chr(10))
        Next
        fileText.Append("$" & Chr(10))
        For i As Integer = 0 To CommonData.wjryLst.Count - 1
            fileText.Append(CommonData.wjryLst.Item(i).ToString & Chr(10))
        Next
        fileText.Append("$" & Chr(10))
        ' From here on, twelve lists are written back to back with no "$" between them, so
        ' together they form the third "$"-terminated section.
        For i As Integer = 0 To CommonData.fwjZcgzLst.Count - 1
            fileText.Append(CommonData.fwjZcgzLst.Item(i).ToString() & Chr(10))
        Next
        For i As Integer = 0 To CommonData.wjSrmxLst.Count - 1
            fileText.Append(CommonData.wjSrmxLst.Item(i).ToString() & Chr(10))
        Next
        For i As Integer = 0 To CommonData.fwjTzbfLst.Count - 1
            fileText.Append(CommonData.fwjTzbfLst.Item(i).ToString() & Chr(10))
        Next
        For i As Integer = 0 To CommonData.fwjNtbcLst.Count - 1
            fileText.Append(CommonData.fwjNtbcLst.Item(i).ToString() & Chr(10))
        Next
        For i As Integer = 0 To CommonData.fwjJchtLst.Count - 1
            fileText.Append(CommonData.fwjJchtLst.Item(i).ToString() & Chr(10))
        Next
        For i As Integer = 0 To CommonData.fwjTshyLst.Count - 1
            fileText.Append(CommonData.fwjTshyLst.Item(i).ToString() & Chr(10))
        Next
        For i As Integer = 0 To CommonData.fwjQnjjLst.Count - 1
            fileText.Append(CommonData.fwjQnjjLst.Item(i).ToString() & Chr(10))
        Next
        For i As Integer = 0 To CommonData.fwjZfnjLst.Count - 1
            fileText.Append(CommonData.fwjZfnjLst.Item(i).ToString() & Chr(10))
        Next
        For i As Integer = 0 To CommonData.fwjJfnjLst.Count - 1
            fileText.Append(CommonData.fwjJfnjLst.Item(i).ToString() & Chr(10))
        Next
        For i As Integer = 0 To CommonData.fwjDbgryLst.Count - 1
            fileText.Append(CommonData.fwjDbgryLst.Item(i).ToString() & Chr(10))
        Next
        For i As Integer = 0 To CommonData.fwjGpqqLst.Count - 1
            fileText.Append(CommonData.fwjGpqqLst.Item(i).ToString() & Chr(10))
        Next
        For i As Integer = 0 To CommonData.fwjFgzLst.Count - 1
            fileText.Append(CommonData.fwjFgzLst.Item(i).ToString() & Chr(10))
        Next
        fileText.Append("$" & Chr(10))
        sw.Write(Convert.ToBase64String(System.Text.Encoding.GetEncoding("GBK").GetBytes(fileText.ToString())))
        sw.Close()
        Return Nothing
    End Function

    ''' <summary>
    ''' 导出数据到错误文件
    ''' </summary>
    ''' <param name="path">  生成文件的路径</param>
    ''' <param name="errMsg">错误信息</param> 
    ''' <remarks></remarks>
    Public Shared Sub exportErrFile(ByVal path As String, ByRef errMsg As ArrayList)
        Dim fs As IO.FileStream = IO.File.Create(path)
        Dim sw As IO.StreamWriter = New IO.StreamWriter(fs)
        ' An empty list gives a count of -1, so the loop does not run and an empty file is left.
        Dim count As Integer = errMsg.Count - 1
        For i As Integer = 0 To count
            sw.WriteLine(errMsg(i))
        Next
        sw.Close()
    End Sub


    Public Shared Function exportQyFile(ByVal path As String)
        Dim fs As IO.FileStream = IO.File.Create(path)
        Dim sw As IO.StreamWriter = New IO.StreamWriter(fs)
        Dim str As New System.Text.StringBuilder()
        str.Append(QY_data.version & Chr(10))
        str.Append(QY_data.nsrsbh & Chr(9) & QY_data.nsrmc & Chr(10))
        str.Append(QY_data.SSSQ_Q & Chr(9) & QY_data.SSSQ_Z & Chr(10))
        Dim item As ArrayList
        Dim key, oneitem As Object
        Dim y As Integer
        Dim letter As String
        Dim myCollection As Collection
        Dim x As Object
        Dim col As Short()
        Try
            For x = 0 To QY_data.cwbb.Count - 1
                item = QY_data.cwbb.Item(x)
                ' Only two-element entries, a key and a Collection of rows, are written, and
                ' entries whose collection is empty are skipped entirely.
                If item.Count = 2 Then
                    'key 
                    If item(1).Count = 0 Then
                        Continue For
                    End If
                    key = item(0)
                    myCollection = item(1)
                    str.Append(key & Chr(10))
                    ' The sorted codes set the row order: numeric keys in ascending order first,
                    ' then "f"-prefixed keys in ascending order.
                    col = collectionSort(myCollection)
                    For y = 0 To col.Length - 1
                        letter = ""
                        ' Reverses the encoding used in collectionSort, so 10003 becomes "f3" and
                        ' 7 becomes "7". The lookup below requires these strings to match the keys
                        ' the rows were stored under.
                        If col(y) > 10000 Then
                            letter = "f" & col(y) - 10000
                        Else
                            letter = col(y)
                        End If
                        For Each oneitem In myCollection.Item(letter)
                            str.Append(CStr(oneitem) & Chr(9))
                        Next
                        ' Drops the tab left after the last value of the row.
                        If 0 <> myCollection.Count Then
                            str.Remove(str.Length - 1, 1)
                        End If
                        str.Append(Chr(10))
                    Next
                    ' The key is written again after its rows, so each section is bracketed by the
                    ' same key line.
                    str.Append(key & Chr(10))
                End If
            Next
            str.Append(GetMd5Hash(str.ToString()))
            sw.Write(Convert.ToBase64String(System.Text.Encoding.GetEncoding("GBK").GetBytes(str.ToString())))
        Catch ex As Exception
            ' The exception is passed to the caller, and the Finally block still closes the
            ' writer. The file created at the start stays on disk.
            Throw ex
        Finally
            sw.Close()
        End Try
        Return True
    End Function
    Public Shared Function createFolder()
        Dim path As String = ""
        ' Day 0 of the current month resolves to the last day of the previous month, so the folder
        ' is named for the prior month; run in January, it yields December of the previous year.
        Dim fName As String = QY_data.nsrsbh & "_" & DateSerial(Now.Year, Now.Month, 0).ToString("yyyyMM")
        path = Application.StartupPath & "\data\" & fName
        If System.IO.Directory.Exists(path) Then
            Return path
        Else
            System.IO.Directory.CreateDirectory(path)
            Return path
        End If
    End Function
    ''' <summary>
    ''' 对集合中的key进行排序，
    ''' </summary>
    ''' <param name="co"></param>
    ''' <returns></returns>
    ''' <remarks>返回的值是一个short 整数</remarks>
    Public Shared Function collectionSort(ByRef co As Collection)
        Dim col As Short()
        ReDim col(co.Count - 1)
        Dim index As Integer = 0
        Dim letter
        For Each x In co
            ' Each item's first element is its key. A numeric key is kept as its value, while a
            ' key such as "f3" has its first character dropped and is stored as 10000 + 3 = 10003,
            ' which sorts it after ordinary numeric keys.
            If IsNumeric(x(0)) Then
                col(index) = Val(x(0))
            Else
                letter = x(0).Substring(1)
                col(index) = 10000 + Val(letter)
            End If
            index = index + 1
        Next
        Array.Sort(col)
        Return col
    End Function
    ''' <summary>
    ''' Uses the same encoding as the Collection overload, for an ArrayList whose items are string
    ''' arrays.
    ''' </summary>
    Public Shared Function collectionSort(ByRef co As ArrayList)
        Dim col As Short()
        ReDim col(co.Count - 1)
        Dim index As Integer = 0
        Dim letter As String
        For Each x As String() In co
            If IsNumeric(x(0)) Then
                col(index) = Val(x(0))
            Else
                letter = x(0).Substring(1)
                col(index) = 10000 + Val(letter)
            End If
            index = index + 1
        Next
        Array.Sort(col)
        Return col
    End Function
    Public Shared Function GetMd5Hash(ByVal input As String) As String
        ' Create a new instance of the MD5 object.
        input = input & "This string is used for password"
        Dim md5Hasher As System.Security.Cryptography.MD5 = _
        System.Security.Cryptography.MD5.Create()
        ' Convert the input string to a byte array and compute the hash.
        Dim data As Byte() = md5Hasher.ComputeHash(System.Text.Encoding.GetEncoding("GBK").GetBytes(input))

        ' Create a new Stringbuilder to collect the bytes
        ' and create a string.
        Dim sBuilder As New System.Text.StringBuilder()
        ' Loop through each byte of the hashed data 
        ' and format each one as a hexadecimal string.
        Dim i As Integer
        For i = 0 To data.Length - 1
            ' Each byte becomes two lowercase hex digits, so the 16-byte digest yields a
            ' 32-character string.
            sBuilder.Append(data(i).ToString("x2"))
        Next i

        ' Return the hexadecimal string.
        Return sBuilder.ToString()

    End Function
End Class
