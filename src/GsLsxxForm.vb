' Lets the user pick a month, defaulting to last month, and shows two browse buttons only when
' that month's data file exists for QY_data.nsrsbh. Each button reloads that file through
' CommonData.readGsTmpFile, then opens its modal input form. The same file path is built in three
' places, so a format change must be made in all of them.
Imports System.IO

Public Class GsLsxxForm
    Private Sub btn_brw1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_brw1.Click
        ' The path is data\<nsrsbh>_<yyyyMM>\gs_<nsrsbh>_<yyyyMM>.data under the startup folder.
        Dim strFileName As Object = Application.StartupPath() & "\data\" & QY_data.nsrsbh & "_" & __sssq.Value.ToString("yyyyMM") & "\gs_" & QY_data.nsrsbh & "_" & __sssq.Value.ToString("yyyyMM") & ".data"
        If File.Exists(strFileName) Then
            CommonData.readGsTmpFile(strFileName)
        End If
        Dim f As StaffsInpForm = New StaffsInpForm(False)
        f.ShowDialog()
        ' A form shown with ShowDialog is not disposed on close, so it is disposed here.
        f.Dispose()
    End Sub

    Private Sub btn_brw2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_brw2.Click
        Dim strFileName As Object = Application.StartupPath() & "\data\" & QY_data.nsrsbh & "_" & __sssq.Value.ToString("yyyyMM") & "\gs_" & QY_data.nsrsbh & "_" & __sssq.Value.ToString("yyyyMM") & ".data"
        If File.Exists(strFileName) Then
            CommonData.readGsTmpFile(strFileName)
        End If
        Dim f As IncomesInpForm = New IncomesInpForm(False)
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub GsLsxxForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' DateSerial rolls month 0 back to December of the previous year.
        __sssq.Value = DateSerial(Now.Year, Now.Month - 1, 1)
        ' With an empty nsrsbh, ShowBotton is skipped and the buttons keep their designer
        ' visibility. The handler is attached after the value is set, so that first assignment
        ' never runs ShowBotton.
        If "".Equals(QY_data.nsrsbh) Then
            AddHandler Me.__sssq.ValueChanged, AddressOf __sssq_ValueChanged
            Exit Sub
        End If

        ShowBotton()
        AddHandler Me.__sssq.ValueChanged, AddressOf __sssq_ValueChanged
    End Sub

    Private Sub __sssq_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowBotton()
    End Sub


    Private Sub ShowBotton()
        Dim strFileName As Object = Application.StartupPath() & "\data\" & QY_data.nsrsbh & "_" & __sssq.Value.ToString("yyyyMM") & "\gs_" & QY_data.nsrsbh & "_" & __sssq.Value.ToString("yyyyMM") & ".data"
        If File.Exists(strFileName) Then
            btn_brw1.Visible = True
            btn_brw2.Visible = True
        Else
            btn_brw1.Visible = False
            btn_brw2.Visible = False
        End If
    End Sub

End Class
