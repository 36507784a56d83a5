' Collects three Excel workbooks (staff base data, income details and the withholding report) and
' turns them into one exported .dat file. The browse buttons and the Leave handler fill and
' validate the three path boxes. btn_check_Click then checks the taxpayer fields and the period,
' and runs the staff, income and report loaders in that order against CommonData. It then shows
' any recorded errors or a confirmation summary, and finally writes the file through FileExport.
' StartShowMessage and StopShowMessage bracket the loading so the inputs stay locked only while it
' runs.
Imports System.IO
Public Class Form1
    ''' <summary>
    ''' Read only by CheckTimer_Tick, which shows it in lbl_chkmsg.
    ''' </summary>
    Dim mssss As Integer = 1

    ''' <summary>
    ''' file_form is shared with the other browse handlers and Button1_Click. Each handler therefore
    ''' sets its own filter and suggested template name, then resets the filter to all files
    ''' afterwards.
    ''' </summary>
    Private Sub btn_brw1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_brw1.Click, txt_zgfile.DoubleClick


        file_form.Filter = "*.xls|*.xls"
        file_form.FileName = "职工基础信息模版.xls"
        file_form.InitialDirectory = Application.StartupPath & "\template\"
        ' The path box changes only when the user confirms. checkExcel may then blank it again.
        If DialogResult.OK = file_form.ShowDialog Then
            txt_zgfile.Text = file_form.FileName
            checkExcel(txt_zgfile)
        End If
        file_form.Filter = "*.*|*.*"
    End Sub

    Private Sub btn_brw2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_brw2.Click, txt_srfile.DoubleClick


        file_form.Filter = "*.xls|*.xls"
        file_form.FileName = "职工收入明细模版.xls"
        file_form.InitialDirectory = Application.StartupPath & "\template\"
        If DialogResult.OK = file_form.ShowDialog Then
            txt_srfile.Text = file_form.FileName
            checkExcel(txt_srfile)
        End If
        file_form.Filter = "*.*|*.*"
    End Sub

    Private Sub btn_brw3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_brw3.Click, txt_kjfile.DoubleClick


        file_form.Filter = "*.xls|*.xls"
        file_form.FileName = "扣缴个人所得税报告表模板.xls"
        file_form.InitialDirectory = Application.StartupPath & "\template\"
        If DialogResult.OK = file_form.ShowDialog Then
            txt_kjfile.Text = file_form.FileName
            checkExcel(txt_kjfile)
        End If
        file_form.Filter = "*.*|*.*"

    End Sub
    Private Sub btn_check_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_check.Click
        Try
            CommonData.nsrmc = MainForm.txt_nsrmc.Text.Replace(" ", "")
            CommonData.nsrsbh = MainForm.txt_nsrsbh.Text.Replace(" ", "")
            ' Spaces are stripped first, so a field holding only spaces counts as empty.
            If "".Equals(CommonData.nsrmc) Or "".Equals(CommonData.nsrsbh) Then
                MsgBox("纳税人识别号和公司名称不可为空！")
                Return
            End If

            ' If any of the three paths is empty, the click does nothing and shows no message.
            If "".Equals(txt_zgfile.Text) = False And "".Equals(txt_srfile.Text) = False And "".Equals(txt_kjfile.Text) = False Then
                ' Clearing before loading keeps data from an earlier run out of this one.
                CommonData.clearInit()
                'check input sssq
                If Not CommonData.validateSSSQ(Me.__sssq_q.Value, Me.__sssq_z.Value) Then
                    Return
                End If
                StartShowMessage()

                ' Each loader returns False on failure. State is cleared and the controls are
                ' unlocked before leaving, and the later loaders are skipped.
                If Not LoadStaffs.ImportStaffSheets(txt_zgfile.Text) Then
                    CommonData.clearInit()
                    StopShowMessage()
                    Return
                End If

                If Not LoadIncomes.load(txt_srfile.Text) Then
                    CommonData.clearInit()
                    StopShowMessage()
                    Return
                End If

                If Not LoadReports.loadReports(txt_kjfile.Text) Then
                    CommonData.clearInit()
                    StopShowMessage()
                    Return
                End If
                StopShowMessage()
                ' Recorded problems stop the export. The messages are shown modally, and the
                ' dialog is disposed after it closes.
                If CommonData.hasErr Then
                    Dim eefm As ErrMsgForm = New ErrMsgForm(CommonData.errMsg)
                    eefm.ShowDialog()
                    eefm.Dispose()
                    Return
                End If

                CommonData.getZgList()
                CommonData.getSrList()
                CommonData.getBgList()
                ' The three get calls must run first, because their results are passed into the
                ' summary dialog.
                Dim cmf = New ChkMessageForm(CommonData.zgChkRow, CommonData.zgwChkRow, CommonData.bgChkRow, CommonData.srChkRow)
                If DialogResult.OK = cmf.ShowDialog Then
                    ' Suggested name is the prefix, the taxpayer number, then the four-digit year
                    ' and two-digit month. For example, taxpayer 123 gives 个所_123_ followed by
                    ' yyyyMM.
                    saveFileDialog.FileName = "个所_" & CommonData.nsrsbh & "_" & Now.ToString("yyyy") & Now.ToString("MM")

                    If DialogResult.OK = saveFileDialog.ShowDialog Then

                        Dim filename = saveFileDialog.FileName
                        ' Adds .dat unless the name already ends with it. For example, "out"
                        ' becomes "out.dat", while "a.dat" stays as it is.
                        If filename.LastIndexOf(".dat") <> filename.Length - 4 Then
                            filename = filename + ".dat"
                        End If

                        FileExport.export(filename)

                    End If

                End If

                ' Reached whether or not the user confirmed the summary.
                cmf.Dispose()

            End If
        Catch ex As Exception
            ' Any exception unlocks the controls. The restart prompt appears only when
            ' QY_data.hasOpen is False.
            StopShowMessage()
            If QY_data.hasOpen = False Then
                MsgBox("程序异常终止，请重新启动")
            End If
        End Try

    End Sub
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' DateSerial rolls over out-of-range parts. Month minus one in January gives December of
        ' the prior year, and day 0 of this month is the last day of the previous month.
        __sssq_q.Value = DateSerial(Now.Year, Now.Month - 1, 1)
        __sssq_z.Value = DateSerial(Now.Year, Now.Month, 0)
    End Sub
    Private Sub txt_file_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_kjfile.Leave, txt_srfile.Leave, txt_zgfile.Leave
        Dim txt_file As TextBox = CType(sender, TextBox)

        checkExcel(txt_file)

    End Sub
    Private Sub checkExcel(ByVal txt_file As TextBox)
        ' Any path containing ".xls" passes, which includes ".xlsx". Clearing the box makes
        ' btn_check_Click treat the path as missing.
        If "".Equals(txt_file.Text) = False And txt_file.Text.LastIndexOf(".xls") = -1 And txt_file.Text.LastIndexOf(".xlsx") = -1 Then
            MsgBox("您所选取得文件格式不对，请选择Excel文件！")
            txt_file.Text = ""
            Return

        End If
        ' Runs only when the extension test passed.
        If "".Equals(txt_file.Text) = False And System.IO.File.Exists(txt_file.Text) = False Then
            MsgBox("您所选取得文件不存在或无法访问，请重新选择Excel文件！")
            txt_file.Text = ""


            Return

        End If
    End Sub
    Private Sub file_form_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles file_form.FileOk

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim CDAddress As String = Application.StartupPath + "\config.ini"
        ' Uses file_form with whatever filter the last browse left, which is all files. The chosen
        ' file overwrites config.ini in the startup folder, and then MainForm reloads.
        If DialogResult.OK = Me.file_form.ShowDialog Then

            FileCopy(Me.file_form.FileName, CDAddress)
            MainForm.MainForm_Load()
        End If
    End Sub

    Private Sub CheckTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        lbl_chkmsg.Text = System.Convert.ToString(mssss)
    End Sub
    ''' <summary>
    ''' Shows the progress panel and disables every input, so another check cannot start mid-load.
    ''' Every exit after this must call StopShowMessage.
    ''' </summary>
    Private Sub StartShowMessage()
        Me.pal_showMsg.Visible = True
        Me.txt_zgfile.Enabled = False
        Me.txt_srfile.Enabled = False
        Me.txt_kjfile.Enabled = False
        Me.btn_brw1.Enabled = False
        Me.btn_brw2.Enabled = False
        Me.btn_brw3.Enabled = False
        Me.btn_check.Enabled = False
    End Sub
    Private Sub StopShowMessage()
        Me.pal_showMsg.Visible = False
        Me.txt_zgfile.Enabled = True
        Me.txt_srfile.Enabled = True
        Me.txt_kjfile.Enabled = True
        Me.btn_brw1.Enabled = True
        Me.btn_brw2.Enabled = True
        Me.btn_brw3.Enabled = True
        Me.btn_check.Enabled = True
    End Sub
End Class
