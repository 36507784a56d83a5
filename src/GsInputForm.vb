''' <summary>
''' Runs the personal income tax entry screen. Two buttons open modal dialogs for staff basic data
''' and income detail, and the check button validates and exports the record lists that this form
''' and those dialogs share through CommonData. On load, the period pickers default to the previous
''' calendar month, and any saved draft for the taxpayer is read back. During the check, each list's
''' rows are validated and then saved with saveInfo, and most lists also get saveReportsInfo with
''' the period. Export happens only when no error was flagged and the summary dialog returns OK;
''' after that OK, a copy of the data is also written under the data folder.
''' </summary>
Public Class GsInputForm

    ''' <summary>
    ''' Holds the income detail dialog only while it is open, so the shared updateWjUI can reach it;
    ''' at all other times it is Nothing.
    ''' </summary>
    Private Shared gzmxForm As IncomesInpForm

    '职工基础信息
    Private Sub btn_brw1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_brw1.Click

        ' Opened modally and disposed once ShowDialog returns, because a form shown with
        ' ShowDialog is not disposed when it closes.
        Dim wjiryForm As New StaffsInpForm
        wjiryForm.ShowDialog()
        wjiryForm.Dispose()

    End Sub

    '职工收入明细
    Private Sub btn_brw2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_brw2.Click

        ' The income rows look their person (and the annual bonus the wage "0101") up in _staffs and
        ' _statffWs: fill them from the lists in 导出's order, without its clearInit.
        For Each r In CommonData.fwjryLst : r.saveInfo() : Next
        For Each r In CommonData.wjryLst : r.saveInfo() : Next
        For Each r In CommonData.fwjZcgzLst : r.saveInfo() : Next
        ' A new dialog is built on each click, and the shared field is cleared after disposal, so
        ' updateWjUI works only while this dialog is showing.
        gzmxForm = New IncomesInpForm
        gzmxForm.ShowDialog()
        gzmxForm.Dispose()
        gzmxForm = Nothing

    End Sub

    ''' <summary>
    ''' Refreshes the open income dialog's list; it must be called only while that dialog is
    ''' showing, because gzmxForm is Nothing otherwise.
    ''' </summary>
    Public Shared Sub updateWjUI()

        gzmxForm.updateWjLst()

    End Sub

    '扣缴表
    Private Sub btn_brw3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_brw3.Click

    End Sub

    '初始化页面数据
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strFile As String

        ' The default period is the whole previous month: day 1 of month minus one, up to day 0 of
        ' the current month, which DateSerial rolls back to the last day of the previous month. In
        ' January, month 0 becomes December of the year before.
        Me.__sssq_q.Value = DateSerial(Now.Year, Now.Month - 1, 1)
        Me.__sssq_z.Value = DateSerial(Now.Year, Now.Month, 0)

        ' The draft is read only if its file exists in the data folder beside the program;
        ' otherwise the lists keep what they already hold.
        strFile = Application.StartupPath & "\data\gsmx_" & QY_data.nsrsbh & ".data"
        If System.IO.File.Exists(strFile) Then

            CommonData.readGsTmpFile(strFile)

        End If

    End Sub

    '保存个税数据，发生中断后，再打开时可以继续填写
    Private Sub btn_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_save.Click

        Dim strFile As String

        ' The file name carries the taxpayer number and the start month of the period, so each
        ' month's draft is kept apart; getZgList runs first so the staff list is built before
        ' saving.
        strFile = Application.StartupPath & "\data\gs_" & QY_data.nsrsbh & "_" & __sssq_q.Value.ToString("yyyyMM") & ".data"
        CommonData.getZgList()
        FileExport.saveGsInfo(strFile)

    End Sub

    Private Sub btn_check_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_check.Click

        Dim rst As DialogResult
        Dim chkMsgFrm As ChkMessageForm
        Dim sssq_q As String
        Dim sssq_z As String

        Dim strMgs As Collection

        CommonData.clearInit()

        '获取填写的纳税人名称和税号信息
        '再次获取，主要是生成XML时不能包含空格，所以在这里获取并替掉
        CommonData.nsrmc = MainForm.txt_nsrmc.Text.Replace(" ", "")
        CommonData.nsrsbh = MainForm.txt_nsrsbh.Text.Replace(" ", "")

        '校验税款所属日期
        If Not CommonData.validateSSSQ(Me.__sssq_q.Value, Me.__sssq_z.Value) Then

            Exit Sub

        End If

        ' The period is passed as yyyyMMdd text to every saveReportsInfo call below.
        sssq_q = Me.__sssq_q.Value.ToString("yyyyMMdd")
        sssq_z = Me.__sssq_z.Value.ToString("yyyyMMdd")
        strMgs = New Collection

        '职工基础信息校验
        For j As Integer = 0 To CommonData.fwjryLst.Count - 1
            ' Each row is checked with its zero-based index in its list and the shared message
            ' collection, and only then saved.
            CommonData.fwjryLst.Item(j).checkData(j, strMgs)
            CommonData.fwjryLst.Item(j).saveInfo()
        Next
        ' Clearing strMgs between lists gives each list an empty collection.
        strMgs.Clear()
        For j As Integer = 0 To CommonData.wjryLst.Count - 1
            CommonData.wjryLst.Item(j).checkData(j, strMgs)
            CommonData.wjryLst.Item(j).saveInfo()
        Next

        strMgs.Clear()
        For j As Integer = 0 To CommonData.fwjZcgzLst.Count - 1
            CommonData.fwjZcgzLst.Item(j).checkData(j, strMgs)
            CommonData.fwjZcgzLst.Item(j).saveInfo()
            CommonData.fwjZcgzLst.Item(j).saveReportsInfo(sssq_q, sssq_z)
        Next

        '分页-职工收入数据校验
        strMgs.Clear()
        For j As Integer = 0 To CommonData.wjSrmxLst.Count - 1
            CommonData.wjSrmxLst.Item(j).checkData(j, strMgs)
            CommonData.wjSrmxLst.Item(j).saveInfo()
            CommonData.wjSrmxLst.Item(j).saveReportsInfo(sssq_q, sssq_z)
        Next

        strMgs.Clear()
        For j As Integer = 0 To CommonData.fwjTzbfLst.Count - 1
            CommonData.fwjTzbfLst.Item(j).checkData(j, strMgs)
            CommonData.fwjTzbfLst.Item(j).saveInfo()
            CommonData.fwjTzbfLst.Item(j).saveReportsInfo(sssq_q, sssq_z)
        Next

        strMgs.Clear()
        For j As Integer = 0 To CommonData.fwjNtbcLst.Count - 1
            CommonData.fwjNtbcLst.Item(j).checkData(j, strMgs)
            CommonData.fwjNtbcLst.Item(j).saveInfo()
            CommonData.fwjNtbcLst.Item(j).saveReportsInfo(sssq_q, sssq_z)
        Next

        strMgs.Clear()
        For j As Integer = 0 To CommonData.fwjJchtLst.Count - 1
            CommonData.fwjJchtLst.Item(j).checkData(j, strMgs)
            CommonData.fwjJchtLst.Item(j).saveInfo()
            CommonData.fwjJchtLst.Item(j).saveReportsInfo(sssq_q, sssq_z)
        Next

        strMgs.Clear()
        For j As Integer = 0 To CommonData.fwjTshyLst.Count - 1
            CommonData.fwjTshyLst.Item(j).checkData(j, strMgs)
            CommonData.fwjTshyLst.Item(j).saveInfo()
            CommonData.fwjTshyLst.Item(j).saveReportsInfo(sssq_q, sssq_z)
        Next

        '分页-全年奖金数据校验
        strMgs.Clear()
        For j As Integer = 0 To CommonData.fwjQnjjLst.Count - 1
            CommonData.fwjQnjjLst.Item(j).checkData(j, strMgs)
            CommonData.fwjQnjjLst.Item(j).saveInfo()
            CommonData.fwjQnjjLst.Item(j).saveReportsInfo(sssq_q, sssq_z)
        Next

        strMgs.Clear()
        For j As Integer = 0 To CommonData.fwjZfnjLst.Count - 1
            CommonData.fwjZfnjLst.Item(j).checkData(j, strMgs)
            CommonData.fwjZfnjLst.Item(j).saveInfo()
            CommonData.fwjZfnjLst.Item(j).saveReportsInfo(sssq_q, sssq_z)
        Next

        strMgs.Clear()
        For j As Integer = 0 To CommonData.fwjJfnjLst.Count - 1
            CommonData.fwjJfnjLst.Item(j).checkData(j, strMgs)
            CommonData.fwjJfnjLst.Item(j).saveInfo()

        Next

        strMgs.Clear()
        For j As Integer = 0 To CommonData.fwjDbgryLst.Count - 1
            CommonData.fwjDbgryLst.Item(j).checkData(j, strMgs)
            CommonData.fwjDbgryLst.Item(j).saveInfo()
            CommonData.fwjDbgryLst.Item(j).saveReportsInfo(sssq_q, sssq_z)
        Next

        '分页-股票期权的行权信息
        strMgs.Clear()
        For j As Integer = 0 To CommonData.fwjGpqqLst.Count - 1
            CommonData.fwjGpqqLst.Item(j).checkData(j, strMgs)
            CommonData.fwjGpqqLst.Item(j).saveInfo()
            CommonData.fwjGpqqLst.Item(j).saveReportsInfo(sssq_q, sssq_z)
        Next

        strMgs.Clear()
        For j As Integer = 0 To CommonData.fwjFgzLst.Count - 1
            CommonData.fwjFgzLst.Item(j).checkData(j, strMgs)
            CommonData.fwjFgzLst.Item(j).saveInfo()
            CommonData.fwjFgzLst.Item(j).saveReportsInfo(sssq_q, sssq_z)
        Next
        strMgs.Clear()

        ' A staff count that differs from the income count means not every staff member has income
        ' detail; this is recorded as an error and does not stop the run here.
        If CommonData.srZjlen <> CommonData.zgZjlen Then

            CommonData.errMsg.Add("【没有完全填写所有员工的收入明细数据】")
            CommonData.hasErr = True

        End If

        '如果没有个税数据，则不进行导出操作
        If CommonData.zgZjlen = 0 Then

            ' With no staff data, nothing is exported and the error dialog is not shown, even if
            ' errors were recorded above.
            MessageBox.Show("没有个税数据，请确认输入后再导出文件！")
            Exit Sub

        End If

        If CommonData.hasErr Then

            ' Any recorded error blocks export; the user only sees the message list.
            Dim zcErrMsgF As New ErrMsgForm(CommonData.errMsg)
            zcErrMsgF.ShowDialog()
            zcErrMsgF.Dispose()


        Else

            '生成员工列表、职工收入列表、变更职工列表
            CommonData.getZgList()
            CommonData.getSrList()
            CommonData.getBgList()


            ' The row counts built by the three list calls are shown for confirmation; any result
            ' but OK ends without exporting.
            chkMsgFrm = New ChkMessageForm(CommonData.zgChkRow, CommonData.zgwChkRow, CommonData.bgChkRow, CommonData.srChkRow)
            rst = chkMsgFrm.ShowDialog()

            If rst = Windows.Forms.DialogResult.OK Then

                ' The default name uses the current year and month, not the chosen period.
                Me.saveFileDialog.FileName = "个所_" & CommonData.nsrsbh & "_" & Now.ToString("yyyy") & Now.ToString("MM")
                rst = saveFileDialog.ShowDialog()
                If rst = Windows.Forms.DialogResult.OK Then

                    Dim fname As String = saveFileDialog.FileName
                    ' Appends .dat unless the name already ends with it. LastIndexOf gives -1 when
                    ' the text is absent; for "a.dat" the index 1 equals 5 - 4, so the name is
                    ' kept, while "a.data" becomes "a.data.dat".
                    If fname.LastIndexOf(".dat") <> fname.Length - 4 Then

                        fname = fname & ".dat"

                    End If

                    FileExport.export(fname)

                End If

                Dim fileName As String
                ' Written after an OK in the summary dialog even if the save dialog was cancelled.
                ' The path is a per-period folder under data, named from QY_data's taxpayer number
                ' rather than the one read from MainForm.
                fileName = Application.StartupPath & "\data\" & QY_data.nsrsbh & "_" & __sssq_q.Value.ToString("yyyyMM") & "\gs_" & QY_data.nsrsbh & "_" & __sssq_q.Value.ToString("yyyyMM") & ".data"
                FileExport.saveGsInfo(fileName)

            End If

            ' Disposed whichever way the summary dialog was closed.
            chkMsgFrm.Dispose()

        End If

    End Sub


End Class
