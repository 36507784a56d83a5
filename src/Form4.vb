' Lists the data files saved for the current taxpayer and a chosen month as up to twenty buttons,
' and opens whichever one is clicked. Load, a change of the month picker, and the public config
' each build the same folder path and call reloadData when that folder exists. reloadData captions
' and shows one button per recognised file and stores the file's index in the button's Tag. The
' click handler uses that Tag with the shared fileLst and pathLn to find the file again, so both
' must stay as the last reload left them. A "wfb" file is parsed into rows kept in wfblst and
' shown in Form3 instead of being opened externally.
Option Explicit On

Public Class Form4
    Private fileLst() As String
    Private btn_hasEnter(0 To 19) As Button
    ''' <summary>
    ''' Length of the month folder path plus one for the separating backslash, so Substring(pathLn,
    ''' ...) starts at the file name.
    ''' </summary>
    Private pathLn = 0
    Private wfblst As ArrayList = New ArrayList()

    '所属时期
    Private Sub __sssq_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '隐藏所有按钮
        btn_hasEnter(0).Visible = False
        btn_hasEnter(1).Visible = False
        btn_hasEnter(2).Visible = False
        btn_hasEnter(3).Visible = False
        btn_hasEnter(4).Visible = False
        btn_hasEnter(5).Visible = False
        btn_hasEnter(6).Visible = False
        btn_hasEnter(7).Visible = False
        btn_hasEnter(8).Visible = False
        btn_hasEnter(9).Visible = False
        For i As Integer = 10 To 19
            btn_hasEnter(i).Visible = False
        Next

        '检索所属时期存在哪些维护表
        Dim path As String = Application.StartupPath & "\data\" & QY_data.nsrsbh & "_" & __sssq.Value.ToString("yyyyMM")
        pathLn = path.Length + 1

        If System.IO.Directory.Exists(path) Then
            reloadData(path, pathLn)
        End If
    End Sub

    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '指定上个月，第一个日期
        __sssq.Value = DateSerial(Now.Year, Now.Month - 1, 1)

        btn_hasEnter(0) = btn_hasEnter_00
        btn_hasEnter(1) = btn_hasEnter_01
        btn_hasEnter(2) = btn_hasEnter_02
        btn_hasEnter(3) = btn_hasEnter_03
        btn_hasEnter(4) = btn_hasEnter_04
        btn_hasEnter(5) = btn_hasEnter_05
        btn_hasEnter(6) = btn_hasEnter_06
        btn_hasEnter(7) = btn_hasEnter_07
        btn_hasEnter(8) = btn_hasEnter_08
        btn_hasEnter(9) = btn_hasEnter_09
        addButtons()

        If "".Equals(QY_data.nsrsbh) Then
            ' The handler is attached only after the value is set above, so that assignment does
            ' not trigger a second reload.
            AddHandler __sssq.ValueChanged, AddressOf __sssq_ValueChanged
            Return
        End If

        Dim path As String = Application.StartupPath & "\data\" & QY_data.nsrsbh & "_" & __sssq.Value.ToString("yyyyMM")
        pathLn = path.Length + 1

        If System.IO.Directory.Exists(path) Then
            reloadData(path, pathLn)
        End If
        AddHandler __sssq.ValueChanged, AddressOf __sssq_ValueChanged
    End Sub

    ''' <summary>
    ''' 重新加载数据
    ''' </summary>
    Private Sub reloadData(ByVal path As String, ByVal pathLn As Int16)
        fileLst = System.IO.Directory.GetFiles(path)
        Dim n As Integer = 0 '已用按钮数
        For i As Integer = 0 To fileLst.Length - 1
            ' Stops once all twenty buttons are used, and any remaining files get no button.
            If n = btn_hasEnter.Length Then Exit For
            ' Strips the folder and a four-character extension; for example, pathLn 21 and a
            ' 28-character path ending in "\wfb.txt" give Substring(21, 3) = "wfb".
            Dim tabNm As String = fileLst(i).Substring(pathLn, fileLst(i).Length - pathLn - 4)
            If "wfb".Equals(tabNm) Then
                Dim wfb As String = My.Computer.FileSystem.ReadAllText(fileLst(i))
                ' Splits on carriage return only, so if lines end in CR LF, the LF stays at the
                ' start of the next piece; pieces under five characters, such as an empty tail,
                ' are skipped.
                Dim lines As String() = wfb.Split(vbCr)
                wfblst.Clear()
                For Each line As String In lines
                    If 5 <= line.Length Then
                        wfblst.Add(New TaxDeclarationRow(line))
                    End If
                Next

                ' The button's Tag holds the index of its file in fileLst.
                btn_hasEnter(n).Text = "无附表申报"
            ElseIf CommonData.cons._Btn_Nm.Contains(tabNm) Then
                btn_hasEnter(n).Text = CommonData.cons._Btn_Nm(tabNm)
            Else
                ' Files with no known caption are skipped without using a button, so n and the Tag
                ' indices can differ.
                Continue For
            End If
            btn_hasEnter(n).Tag = i
            btn_hasEnter(n).Visible = True
            n += 1
        Next
    End Sub


    ''' <summary>
    ''' Fills the button array itself so it works even if called before Load.
    ''' </summary>
    ''' <summary>
    ''' 设计器的10个按钮之外，在右侧再建10个按钮
    ''' </summary>
    Private Sub addButtons()
        For i As Integer = 10 To 19
            ' Buttons that already exist are kept, so calling addButtons again from config adds no
            ' duplicates.
            If btn_hasEnter(i) Is Nothing Then
                ' Each new button copies the size of the first designer button and sits 170 pixels
                ' right of the button ten places before it, so slots 0 to 9 must be filled first.
                btn_hasEnter(i) = New Button With {.Size = btn_hasEnter_00.Size, .Visible = False,
                    .Location = New Point(btn_hasEnter(i - 10).Left + 170, btn_hasEnter(i - 10).Top)}
                ' Because these buttons are built in code, they are not in the Handles list of the
                ' click handler and need their Click wired here.
                AddHandler btn_hasEnter(i).Click, AddressOf btn_hasEnter_Click
                Controls.Add(btn_hasEnter(i))
            End If
        Next
    End Sub

    Public Sub config()
        '设置所有报表
        btn_hasEnter(0) = btn_hasEnter_00
        btn_hasEnter(1) = btn_hasEnter_01
        btn_hasEnter(2) = btn_hasEnter_02
        btn_hasEnter(3) = btn_hasEnter_03
        btn_hasEnter(4) = btn_hasEnter_04
        btn_hasEnter(5) = btn_hasEnter_05
        btn_hasEnter(6) = btn_hasEnter_06
        btn_hasEnter(7) = btn_hasEnter_07
        btn_hasEnter(8) = btn_hasEnter_08
        btn_hasEnter(9) = btn_hasEnter_09
        addButtons()

        '隐藏所有按钮
        btn_hasEnter(0).Visible = False
        btn_hasEnter(1).Visible = False
        btn_hasEnter(2).Visible = False
        btn_hasEnter(3).Visible = False
        btn_hasEnter(4).Visible = False
        btn_hasEnter(5).Visible = False
        btn_hasEnter(6).Visible = False
        btn_hasEnter(7).Visible = False
        btn_hasEnter(8).Visible = False
        btn_hasEnter(9).Visible = False
        For i As Integer = 10 To 19
            btn_hasEnter(i).Visible = False
        Next

        ' With no taxpayer number, the buttons stay hidden and no folder is read.
        If "".Equals(QY_data.nsrsbh) Then Return
        '检索所属时期和存在哪些维护表
        Dim path As String = Application.StartupPath & "\data\" & QY_data.nsrsbh & "_" & __sssq.Value.ToString("yyyyMM")
        pathLn = path.Length + 1

        If System.IO.Directory.Exists(path) Then
            reloadData(path, pathLn)
        End If
    End Sub

    Private Sub btn_hasEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_hasEnter_09.Click, btn_hasEnter_08.Click, btn_hasEnter_07.Click, btn_hasEnter_06.Click, btn_hasEnter_05.Click, btn_hasEnter_04.Click, btn_hasEnter_03.Click, btn_hasEnter_02.Click, btn_hasEnter_01.Click, btn_hasEnter_00.Click
        Dim bt As Button = CType(sender, Button)
        ' Tag holds the Integer index set by reloadData, narrowed to Short here.
        Dim flg As Short = bt.Tag
        ' Relies on pathLn still matching the folder that fileLst was read from.
        Dim tabNm As String = fileLst(flg).Substring(pathLn, fileLst(flg).Length - pathLn - 4)
        If "wfb".Equals(tabNm) Then
            Dim d As New Form3(wfblst)
            d.ShowDialog()
            ' ShowDialog does not dispose the form when it closes, so it is disposed here.
            d.Dispose()

        Else
            ' Any other recognised file is passed by its full path to OpenFile.openExcel.
            OpenFile.openExcel(fileLst(flg))
        End If
    End Sub

End Class
