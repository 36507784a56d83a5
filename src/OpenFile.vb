' Builds Jet OLE DB connection strings for Excel 8.0 workbooks, opens ADO connections with them,
' and launches workbooks in the desktop's program. Before a connection is opened, getConnection
' checks running window titles through hasOpen and stores the result in QY_data.hasOpen. When the
' file is already open, the path is blanked, so the string builders return Nothing. getlist opens
' a read connection, reads one worksheet and counts its rows.
Imports ADODB

Public Class OpenFile

    '获取连接所需的字符串
    Public Shared Function getConnectionString(ByVal path As String) As String
        Dim connStr As String
        ' An empty path yields Nothing, which is what getConnection passes on when the file is
        ' already open.
        If "".Equals(path) Then
            Return Nothing
        End If

        ' Single quotes keep each value's inner semicolons together; for C:\a.xls this gives Data
        ' Source='C:\a.xls';Extended Properties='Excel 8.0;HDR=Yes;IMEX=1';
        Dim DataSource As String = "'" & path & "';"
        Dim Provider As String = "Microsoft.Jet.OLEDB.4.0;"
        Dim Extended_Properties As String = "'Excel 8.0;"
        Dim HDR As String = "Yes;"
        Dim IMEX As String = "1';"
        connStr = "Provider=" & Provider & "Data Source=" & DataSource & "Extended Properties=" &
        Extended_Properties & "HDR=" & HDR & "IMEX=" & IMEX
        Return connStr
    End Function

    Public Shared Function getWriteConnectionString(ByVal path As String) As String
        Dim connStr As String
        If "".Equals(path) Then
            Return Nothing
        End If

        Dim DataSource As String = "'" & path & "';"
        Dim Provider As String = "Microsoft.Jet.OLEDB.4.0;"
        Dim Extended_Properties As String = "'Excel 8.0;"
        Dim HDR As String = "Yes;"
        ' This variant uses IMEX=2, and the closing quote moves after ReadOnly=False so that
        ' setting stays inside Extended Properties.
        Dim IMEX As String = "2;"
        connStr = "Provider=" & Provider & "Data Source=" & DataSource & "Extended Properties=" & Extended_Properties &
        "HDR=" & HDR & "IMEX=" & IMEX & "ReadOnly=False';"
        Return connStr
    End Function

    '检测目标目录是否被占用
    Public Shared Function hasOpen(path As String) As Boolean
        Dim arrayProcess As Process()
        arrayProcess = Process.GetProcesses()
        Dim processReturn As Process
        Dim flag As Boolean = False
        ' The file name after the last backslash (the whole path if there is none) is matched as a
        ' substring of each window title, so one name can match inside a longer title.
        Dim title As String = path.Substring(path.LastIndexOf("\") + 1)
        For Each processReturn In arrayProcess
            If (processReturn.MainWindowTitle.Contains(title)) Then
                MsgBox(title & " 文件已被打开，请填写；" & vbCrLf & " 如果要进行校验，请先关闭。")
                flag = True
                Exit For
            End If
        Next
        Return flag
    End Function

    Public Shared Function getConnection(path As String, Optional isOnlyRead As Boolean = True) As Connection
        QY_data.hasOpen = OpenFile.hasOpen(path)
        If (QY_data.hasOpen) Then
            ' A blank path makes connStr Nothing, and conn.Open below receives that.
            path = ""
        End If
        Dim connStr As String = ""
        If (isOnlyRead = True) Then
            connStr = getConnectionString(path)
        Else
            connStr = getWriteConnectionString(path)
        End If
        Dim conn As Connection = New ConnectionClass()
        conn.Open(connStr, "", "", -1)
        Return conn

    End Function

    Public Function getlist(ByVal path As String) As Object
        Dim conn As Connection
        conn = OpenFile.getConnection(path, True)
        Try
        Dim rs As Recordset = New RecordsetClass
        Dim ssql As String
        ssql = "SELECT [工号],[姓名],[证照类型],[证照号码],[职业],[职务],[邮政编码],[通信地址],[户籍所在地],[学历],[销售费用大包干人员及特殊行业人员],[电子邮件地址],[联系电话],[医疗保险金],[养老保险金],[住房公积金],[失业保险金],[是否雇员],[工作单位] FROM [非外籍人员信息$]"
        rs.Open(ssql, conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified, -1)
        Dim n As Integer = rs.Fields.Count
        Dim m As Integer = 0
        ' Each pass counts one row in m until the static cursor reaches EOF.
        While Not rs.EOF
            For i As Integer = 0 To n - 1
                If (Convert.IsDBNull(rs.Fields(i).Value)) Then

                End If
            Next
            m = m + 1
            rs.MoveNext()
        End While
        rs.Close()
        conn.Close()
        MsgBox("执行" & CStr(m) & "次结束！")
        Finally
            ' The success path already closed conn, so it is closed here only if an exception left
            ' it open.
            If ObjectStateEnum.adStateOpen = conn.State Then conn.Close()
        End Try
        Return Nothing
    End Function

    Public Shared Sub openExcel(ByVal name As String)
        Dim Info As New System.Diagnostics.ProcessStartInfo
        Info.FileName = name
        Info.UseShellExecute = True
        ' Off Windows the desktop's opener (xdg-open) starts the spreadsheet program.
        If Environment.OSVersion.Platform <> PlatformID.Win32NT Then
            ' Backslashes become slashes and the full path is quoted, so xdg-open receives one
            ' argument even when the path contains spaces.
            Info = New System.Diagnostics.ProcessStartInfo("xdg-open", """" & System.IO.Path.GetFullPath(name.Replace("\", "/")) & """") With {.UseShellExecute = False}
        End If
        System.Diagnostics.Process.Start(Info)
    End Sub

End Class
