' Keeps a tab-separated taxpayer file, config.ini, beside the executable and shows five child
' forms inside tab pages of this window. On load it registers report ordering, makes sure the
' config file exists (or exits), and fills the taxpayer combo box. Importing a file either
' replaces the line of a taxpayer already listed or appends a new line, then reloads the combo.
' Choosing a taxpayer splits that taxpayer's stored line into fields for shared data and
' reconfigures two child forms. nsrInfo holds the raw lines in the same order as the combo items,
' and the selection handler relies on that order.
Imports System.IO
Imports System.Text

Public Class MainForm
    Dim configFile As String
    Dim ls_frm As New Form1
    Dim ls_frm2 As New Form2
    Dim ls_frm4 As New Form4
    Dim ls_frm5 As New GsInputForm
    Dim ls_frm6 As New GsLsxxForm

    Public Sub MainForm_Load() Handles Me.Load

        configFile = Application.StartupPath & "\config.ini"

        '设置申报表排序
        cTmp2.Add("SB_BXYCWBB", "0")
        cTmp2.Add("SB_FBXCWBB", "1")
        cTmp2.Add("SB_SYDWCWBB", "2")
        cTmp2.Add("SB_XZZCWBB", "3")
        cTmp2.Add("SB_YHCWBB", "4")
        '打印版本号
        If Not getConfig() Then
            ' Application.Exit does not end this handler, so Exit Sub keeps the child forms from
            ' being set up.
            Application.Exit()
            Exit Sub
        End If
        Me.Text = "离线报表填写 v" & version
        'F申报 
        ls_frm.TopLevel = False
        ' TopLevel must be False before the form is given a parent control, because WinForms
        ' rejects adding a top-level form to a control.
        ls_frm.Parent = Me.TabPage2
        ls_frm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ls_frm.Dock = DockStyle.Fill
        ls_frm.Show()
        'F报表填写
        ls_frm2.TopLevel = False
        ls_frm2.Parent = Me.TabPage1
        ls_frm2.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ls_frm2.Dock = DockStyle.Fill
        ls_frm2.Show()
        'F往期查询库
        ls_frm4.TopLevel = False
        ls_frm4.Parent = Me.TabPage3
        ls_frm4.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ls_frm4.Dock = DockStyle.Fill
        ls_frm4.Show()
        'F个税录入
        ls_frm5.TopLevel = False
        ls_frm5.Parent = Me.TabPage4
        ls_frm5.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ls_frm5.Dock = DockStyle.Fill
        ls_frm5.Show()
        'F个税往期查询
        ls_frm6.TopLevel = False
        ls_frm6.Parent = Me.TabPage5
        ls_frm6.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ls_frm6.Dock = DockStyle.Fill
        ls_frm6.Show()


    End Sub
    Private Function getConfig()
        ' Dir returns an empty string while the file is missing, so the user is asked again until
        ' a file has been copied in. Cancelling, or giving no file name, returns False.
        While Dir(configFile) = ""
            MsgBox("请导入配置文件!")
            If Windows.Forms.DialogResult.OK = file_form.ShowDialog Then
                If "" = file_form.FileName Then
                    Return False
                Else
                    FileCopy(file_form.FileName, configFile)
                End If
            Else
                Return False
            End If
        End While
        requeryCom()
        Return True
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Dim fname As String
            If Windows.Forms.DialogResult.OK = file_form.ShowDialog Then
                If "" = file_form.FileName Then
                    Exit Sub
                Else
                    fname = file_form.FileName
                End If
            Else
                Exit Sub
            End If
            Dim val As String
            '导入到config.ini

            val = My.Computer.FileSystem.ReadAllText(fname)
            ' The first field is the taxpayer id and the second is the name. A file with no tab
            ' gives one element, so configInfos(1) throws and the Catch reports the failure.
            Dim configInfos = val.Split(vbTab)
            If "" = configInfos(0) Or "" = configInfos(1) Then
                MsgBox("导入的配置文件有问题，请重新下载导入！")
                Exit Sub
            End If
            Dim ck_nsrsbh As String = configInfos(0)
            Dim sfka As Boolean = False
            For Each c In nsrInfo
                If c.Split(vbTab)(0) = ck_nsrsbh Then
                    sfka = True
                End If
            Next
            If sfka Then
                Dim val1 As String = My.Computer.FileSystem.ReadAllText(configFile)

                ' Each element is one taxpayer line, whichever line ends the file has.
                Dim configVals() As String = val1.Split(New String() {vbCrLf, vbCr, vbLf}, StringSplitOptions.None)
                For Each c In configVals
                    Dim info = c.Split(vbTab)
                    If info(0) = ck_nsrsbh Then
                        configVals.SetValue(val, Array.IndexOf(configVals, c))
                        My.Computer.FileSystem.WriteAllText(configFile, String.Join(vbCr, configVals), False, Encoding.UTF8)
                    End If
                Next
            Else
                ' The leading CR starts the new record on its own line, and ReadLine in requeryCom
                ' treats a lone CR as a line end.
                My.Computer.FileSystem.WriteAllText(configFile, vbCr & val, True, System.Text.Encoding.UTF8)
            End If

            requeryCom()
        Catch ex As Exception
            MsgBox("导入配置文件失败，请重新导入.")
        End Try
    End Sub

    ''' <summary>
    ''' 读取config.ini,刷新comoBox
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub requeryCom()
        Dim info As New ArrayList
        Dim nsr_Infos As New List(Of String)

        Dim configSr As StreamReader = File.OpenText(configFile)
        Try
        While Not configSr.EndOfStream
            Dim s0 As String = configSr.ReadLine
            ' Blank lines are skipped, so each nsrInfo entry lines up with a combo item at the
            ' same index.
            If "" = s0 Then
                Continue While
            End If
            nsr_Infos.Add(s0)

            Dim item() As String = s0.Split(vbTab)
            info.Add(item(0) & "-" & item(1))

        End While
        Finally
            configSr.Close()
        End Try
        ' nsrInfo is set before DataSource because binding can raise SelectedIndexChanged, and
        ' that handler reads nsrInfo.
        nsrInfo = nsr_Infos
        TaxpayerCombo.DataSource = info.ToArray
    End Sub

    ''' <summary>
    ''' 纳税申报人变化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cmb_nsr_SelectedIndexChanged() Handles TaxpayerCombo.SelectedIndexChanged
        Dim temp As String = nsrInfo(TaxpayerCombo.SelectedIndex)
        Dim items() As String = temp.Split(vbTab)
        QY_data.nsrsbh = items(0)
        QY_data.nsrmc = items(1)
        '检查减免优惠已存在
        Dim jmyys As Collection = QY_common.getJmyyLst(items(items.Length - 1))
        QY_common.setWfbSbData(items(items.Length - 2), jmyys)
        info = items
        txt_nsrmc.Text = QY_data.nsrmc
        txt_nsrsbh.Text = QY_data.nsrsbh
        ' The child forms are configured only after QY_data holds the selected taxpayer.
        ls_frm2.config()

        ls_frm4.config()

    End Sub
End Class
