' Copies the rows edited on this income-entry form into the shared CommonData lists and writes the
' whole data set to a per-taxpayer file. One click handler serves twelve save buttons. It uses the
' sender's name to pick a category and rebuilds only that category's shared list from the form's
' matching working list. Every click then runs the same full export. When the form closes, all
' twelve working lists are emptied, and a small helper unlocks three cells of the selected row in
' the foreign-income grid.
Imports System.ComponentModel

Partial Public Class IncomesInpForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sender is typed as Object, so reading sender.Name relies on late binding. Each Case below
    ''' follows the same three steps: clear the old shared list, assign a new BindingList, then add
    ''' one new record per working-list row, filled by setAllValue. The export after End Select runs
    ''' on every click and writes all categories, not just the one chosen. The file is data\gsmx_
    ''' under the startup path, followed by QY_data.nsrsbh and .data, so each taxpayer ID gets its
    ''' own file.
    ''' </summary>
    Private Sub btn_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_jfnj_save.Click, btn_zfnj_save.Click, btn_qnjj_save.Click, btn_tshy_save.Click, btn_jcht_save.Click, btn_ntbc_save.Click, btn_zcgz_save.Click, btn_wjmx_save.Click, btn_tzbf_save.Click, btn_gpqq_save.Click, btn_fgz_save.Click, btn_dbgry_save.Click
        Select Case sender.Name
            Case "btn_zcgz_save"
                ' Clear runs on the old instance before it is replaced, so anything still holding
                ' that instance, such as a bound grid, sees it empty rather than stale.
                CommonData.fwjZcgzLst.Clear()
                CommonData.fwjZcgzLst = New BindingList(Of IncomeDetailRecord)
                For i As Integer = 0 To FwjZcgzTempList.Count - 1
                    ' A new record is built for each row, so the shared list and the working list
                    ' never hold the same objects. With three working rows, the loop runs for i =
                    ' 0 to 2 and adds three records.
                    Dim fwjZcgzTmp As New IncomeDetailRecord
                    fwjZcgzTmp.setAllValue(FwjZcgzTempList(i))
                    CommonData.fwjZcgzLst.Add(fwjZcgzTmp)
                Next
                ' The annual bonus rows read the saved wage from _staffs (GsInputForm.btn_brw2).
                For Each r In CommonData.fwjryLst : r.saveInfo() : Next
                ' This saveInfo pass exists only in the wage case. It runs after the list is
                ' rebuilt, so it acts on the new copies, and it comes after the fwjryLst pass.
                For Each r In CommonData.fwjZcgzLst : r.saveInfo() : Next
            ' This case holds foreign-taxpayer income and copies rows the same way as the wage
            ' case, but has no saveInfo step.
            Case "btn_wjmx_save"
                CommonData.wjSrmxLst.Clear()
                CommonData.wjSrmxLst = New BindingList(Of ForeignTaxpayerIncome)
                For i As Integer = 0 To WjIncomeDetailTempList.Count - 1
                    Dim wjSrmxTmp As New ForeignTaxpayerIncome
                    wjSrmxTmp.setAllValue(WjIncomeDetailTempList(i))
                    CommonData.wjSrmxLst.Add(wjSrmxTmp)
                Next
            Case "btn_tzbf_save"
                CommonData.fwjTzbfLst.Clear()
                CommonData.fwjTzbfLst = New BindingList(Of GsGzmxFwjBfsr)
                For i As Integer = 0 To FwjTzbfTempList.Count - 1
                    Dim fwjTzbfTmp As New GsGzmxFwjBfsr
                    fwjTzbfTmp.setAllValue(FwjTzbfTempList(i))
                    CommonData.fwjTzbfLst.Add(fwjTzbfTmp)
                Next
            Case "btn_ntbc_save"
                CommonData.fwjNtbcLst.Clear()
                CommonData.fwjNtbcLst = New BindingList(Of EarlyRetirementCompensation)
                For i As Integer = 0 To fwjNtbcLst_tmp.Count - 1
                    Dim fwjNtbcTmp As New EarlyRetirementCompensation
                    fwjNtbcTmp.setAllValue(fwjNtbcLst_tmp(i))
                    CommonData.fwjNtbcLst.Add(fwjNtbcTmp)
                Next
            Case "btn_jcht_save"
                CommonData.fwjJchtLst.Clear()
                CommonData.fwjJchtLst = New BindingList(Of TerminationCompensationRecord)
                For i As Integer = 0 To fwjJchtLst_tmp.Count - 1
                    Dim fwjJchtTmp As New TerminationCompensationRecord
                    fwjJchtTmp.setAllValue(fwjJchtLst_tmp(i))
                    CommonData.fwjJchtLst.Add(fwjJchtTmp)
                Next
            Case "btn_tshy_save"
                CommonData.fwjTshyLst.Clear()
                CommonData.fwjTshyLst = New BindingList(Of SpecialIndustryIncome)
                For i As Integer = 0 To fwjTshyLst_tmp.Count - 1
                    Dim fwjTshyTmp As New SpecialIndustryIncome
                    fwjTshyTmp.setAllValue(fwjTshyLst_tmp(i))
                    CommonData.fwjTshyLst.Add(fwjTshyTmp)
                Next
            ' Annual bonus rows are copied here. The comment in the wage case notes that these
            ' rows read the wage saved there.
            Case "btn_qnjj_save"
                CommonData.fwjQnjjLst.Clear()
                CommonData.fwjQnjjLst = New BindingList(Of AnnualBonusRecord)
                For i As Integer = 0 To FwjQnjjTempList.Count - 1
                    Dim fwjQnjjTmp As New AnnualBonusRecord
                    fwjQnjjTmp.setAllValue(FwjQnjjTempList(i))
                    CommonData.fwjQnjjLst.Add(fwjQnjjTmp)
                Next
            Case "btn_zfnj_save"
                CommonData.fwjZfnjLst.Clear()
                CommonData.fwjZfnjLst = New BindingList(Of AnnuityWithholdingRecord)
                For i As Integer = 0 To FwjZfnjTempList.Count - 1
                    Dim fwjZfnjTmp As New AnnuityWithholdingRecord
                    fwjZfnjTmp.setAllValue(FwjZfnjTempList(i))
                    CommonData.fwjZfnjLst.Add(fwjZfnjTmp)
                Next
            Case "btn_jfnj_save"
                CommonData.fwjJfnjLst.Clear()
                CommonData.fwjJfnjLst = New BindingList(Of AnnuityIncomeRecord)
                For i As Integer = 0 To FwjJfnjTempList.Count - 1
                    Dim fwjJfnjTmp As New AnnuityIncomeRecord
                    fwjJfnjTmp.setAllValue(FwjJfnjTempList(i))
                    CommonData.fwjJfnjLst.Add(fwjJfnjTmp)
                Next
            Case "btn_dbgry_save"
                CommonData.fwjDbgryLst.Clear()
                CommonData.fwjDbgryLst = New BindingList(Of SalesPackageWageRecord)
                For i As Integer = 0 To fwjDbgryLst_tmp.Count - 1
                    Dim fwjDbgryTmp As New SalesPackageWageRecord
                    fwjDbgryTmp.setAllValue(fwjDbgryLst_tmp(i))
                    CommonData.fwjDbgryLst.Add(fwjDbgryTmp)
                Next
            Case "btn_gpqq_save"
                CommonData.fwjGpqqLst.Clear()
                CommonData.fwjGpqqLst = New BindingList(Of StockOptionExerciseIncome)
                For i As Integer = 0 To FwjGpqqTempList.Count - 1
                    Dim fwjGpqqTmp As New StockOptionExerciseIncome
                    fwjGpqqTmp.setAllValue(FwjGpqqTempList(i))
                    CommonData.fwjGpqqLst.Add(fwjGpqqTmp)
                Next
            Case "btn_fgz_save"
                CommonData.fwjFgzLst.Clear()
                CommonData.fwjFgzLst = New BindingList(Of NonSalaryIncomeRecord)
                For i As Integer = 0 To fwjFgzLst_tmp.Count - 1
                    Dim fwjFgzTmp As New NonSalaryIncomeRecord
                    fwjFgzTmp.setAllValue(fwjFgzLst_tmp(i))
                    CommonData.fwjFgzLst.Add(fwjFgzTmp)
                Next
        End Select

        '文本保存
        FileExport.saveGsInfo(Application.StartupPath & "\data\gsmx_" & QY_data.nsrsbh & ".data")
    End Sub

    ''' <summary>
    ''' Only the working lists are cleared here, and nothing is written to disk. Rows whose save
    ''' button was not clicked are not carried into the shared lists or the file, but lists that
    ''' were already saved stay in CommonData. The close is never cancelled.
    ''' </summary>
    Private Sub IncomesInpForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FwjZcgzTempList.Clear()
        WjIncomeDetailTempList.Clear()
        FwjTzbfTempList.Clear()
        fwjNtbcLst_tmp.Clear()
        fwjJchtLst_tmp.Clear()
        fwjTshyLst_tmp.Clear()
        FwjQnjjTempList.Clear()
        FwjZfnjTempList.Clear()
        FwjJfnjTempList.Clear()
        fwjDbgryLst_tmp.Clear()
        FwjGpqqTempList.Clear()
        fwjFgzLst_tmp.Clear()
    End Sub

    ''' <summary>
    ''' Makes the three editable cells of the row at wjSelectRow writable, looking them up by column
    ''' name. wjSelectRow must be a valid row index in dgv_wj_srmx, or the grid's indexer throws.
    ''' </summary>
    Private Sub changeWjry()
        dgv_wj_srmx("wj_fdkcbz", wjSelectRow).ReadOnly = False
        dgv_wj_srmx("wj_sl", wjSelectRow).ReadOnly = False
        dgv_wj_srmx("wj_sskcs", wjSelectRow).ReadOnly = False
    End Sub

    ''' <summary>
    ''' Declares a delegate type for parameterless Subs, a signature that changeWjry matches.
    ''' </summary>
    Private Delegate Sub voidDelegate()

End Class
