' Gathers and checks the annual enterprise income tax return (form A). openConn opens the source
' file and sets up a table-code lookup and a display-name prefix for each schedule. getAll then
' runs one fill routine per table, and checkBiaoJian finishes by running the cross-table checks.
' All state sits in Shared fields, so openConn must run before getAll, and every call works on the
' same collections. The check pass takes its sheets from QY_data.cwbb and binds each table code to
' a Shared field before any check routine runs.
Imports ADODB
Imports DGVRowMergeView
Partial Public Class QY_SDSA_YEAR
    Private Shared Connection As ADODB.Connection

    Private Shared _recordset As ADODB.Recordset
    Private Shared Sheets As Collection
    '表名称
    Private Shared shtName As String
    ''' <summary>
    ''' Each field holds the row collection of one schedule, taken from QY_data.cwbb in
    ''' checkBiaoJian. SubTable1 and SubTable2 each hold whichever of their three variants was
    ''' found.
    ''' </summary>
    Private Shared MainTable, SubTable1, SubTable2, Fb3Sheet, SubTable4, Fb5Sheet, SubTable6, _fairValueSchedule, _advertisingSchedule, _depreciationSchedule, _impairmentSchedule, _equityInvestmentSchedule As Collection
    Private Shared ZBname As String
    Private Shared FB1_1name As String
    Private Shared FB1_2name As String
    Private Shared FB1_3name As String
    Private Shared FB2_1name As String
    Private Shared FB2_2name As String
    Private Shared FB2_3name As String
    Private Shared FB3name As String
    Private Shared FB4name As String
    Private Shared FB5name As String
    Private Shared FB6name As String
    Private Shared FB7name As String
    Private Shared FB8name As String
    Private Shared FB9name As String
    Private Shared FB10name As String
    Private Shared FB11name As String
    Private Shared dblDiff As Object = 0.009
    Private Shared cTable As Object = New Collection()
    ''' <summary>
    ''' When True, checkBiaoJian skips the check of schedule six. isFB11Null does the same for
    ''' schedule eleven. Both start False.
    ''' </summary>
    Private Shared isFB6Null As Boolean = False
    Private Shared isFB11Null As Boolean = False
    Public Shared dbl_diff As Double = 0.009

    Public Shared Sub openConn(filePath As String)
        Connection = OpenFile.getConnection(filePath, True)
        ' Collection.Add takes the item first and the key second, so each table code is stored
        ' under its Chinese table name. For example, cTable("主表") returns "SB_QYFB09_ZBA".
        cTable.add("SB_QYFB09_ZBA", "主表")
        cTable.add("SB_QYFB09_FBA01_1", "收入明细表")
        cTable.add("SB_QYFB09_FBA01_2", "金融企业收入明细表")
        cTable.add("SB_QYFB09_FBA01_3", "事业单位收入明细表")
        cTable.add("SB_QYFB09_FBA02_1", "成本费用明细表")
        cTable.add("SB_QYFB09_FBA02_2", "金融企业成本费用明细表")
        cTable.add("SB_QYFB09_FBA02_3", "事业单位支出明细表")
        cTable.add("SB_QYFB09_FBA03", "纳税调整明细表")
        cTable.add("SB_QYFB09_FBA04", "弥补亏损明细表")
        cTable.add("SB_QYFB09_FBA05", "税收优惠明细表")
        cTable.add("SB_QYFB09_FBA06", "境外所得税抵免明细表")
        cTable.add("SB_QYFB09_FBA07", "以公允价值计量调整表")
        cTable.add("SB_QYFB09_FBA08", "广告费纳税调整表")
        cTable.add("SB_QYFB09_FBA09", "资产折旧纳税调整表")
        cTable.add("SB_QYFB09_FBA10", "减值准备纳税调整表")
        cTable.add("SB_QYFB09_FBA11", "股权投资所得明细表")
        ZBname = ""
        ' Each name ends in a colon and a space, so message text can follow it directly.
        ZBname = "企业所得税年度纳税申报表(A)主表: "
        '附表1
        FB1_1name = "企业所得税年度纳税申报表(A)附表一(1)--收入明细表: "
        FB1_2name = "企业所得税年度纳税申报表(A)附表一(2)--金融企业收入明细表: "
        FB1_3name = "企业所得税年度纳税申报表(A)附表一(3)--事业单位收入明细表: "
        '附表2
        FB2_1name = "企业所得税年度纳税申报表(A)附表二(1)--成本费用明细表: "
        FB2_2name = "企业所得税年度纳税申报表(A)附表二(2)--金融企业成本费用明细表: "
        FB2_3name = "企业所得税年度纳税申报表(A)附表二(3)--事业单位支出明细表: "

        '3-11表
        FB3name = "企业所得税年度纳税申报表(A)附表三--纳税调整明细表: "
        FB4name = "企业所得税年度纳税申报表(A)附表四--弥补亏损明细表: "
        FB5name = "企业所得税年度纳税申报表(A)附表五--税收优惠明细表: "
        FB6name = "企业所得税年度纳税申报表(A)附表六--境外所得税抵免明细表: "
        FB7name = "企业所得税年度纳税申报表(A)附表七--以公允价值计量调整表: "
        FB8name = "企业所得税年度纳税申报表(A)附表八--广告费纳税调整表: "
        FB9name = "企业所得税年度纳税申报表(A)附表九--资产折旧纳税调整表: "
        FB10name = "企业所得税年度纳税申报表(A)附表十--减值准备纳税调整表: "
        FB11name = "企业所得税年度纳税申报表(A)附表十一--股权投资所得明细表: "

    End Sub
    Public Shared Sub getAll()

        SB_QYFB09_ZBA()
        ' Only one variant of schedule one is filled: the general one if its code is listed in
        ' QY_data.info, else the financial one, else the public-institution one. If none is
        ' listed, nothing is filled. Array.IndexOf returns -1 when the code is absent.
        If -1 <> Array.IndexOf(QY_data.info, "SB_QYFB09_FBA01_1") Then
            SB_QYFB09_FBA01_1()
        ElseIf -1 <> Array.IndexOf(QY_data.info, "SB_QYFB09_FBA01_2") Then
            SB_QYFB09_FBA01_2()
        Else
            If -1 <> Array.IndexOf(QY_data.info, "SB_QYFB09_FBA01_3") Then
                SB_QYFB09_FBA01_3()
            End If
        End If

        ' Schedule two follows the same first-match order over its three variants.
        If -1 <> Array.IndexOf(QY_data.info, "SB_QYFB09_FBA02_1") Then
            SB_QYFB09_FBA02_1()
        ElseIf -1 <> Array.IndexOf(QY_data.info, "SB_QYFB09_FBA02_2") Then
            SB_QYFB09_FBA02_2()
        Else
            If -1 <> Array.IndexOf(QY_data.info, "SB_QYFB09_FBA02_3") Then
                SB_QYFB09_FBA02_3()
            End If
        End If
        ' Schedules three to eleven are filled whether or not they are listed in QY_data.info. The
        ' checks are started only after all of them.
        SB_QYFB09_FBA03()
        SB_QYFB09_FBA04()
        SB_QYFB09_FBA05()
        SB_QYFB09_FBA06()
        SB_QYFB09_FBA07()
        SB_QYFB09_FBA08()
        SB_QYFB09_FBA09()
        FillImpairmentAdjustment()
        FillEquityInvestmentIncome()

        checkBiaoJian()
    End Sub

    Public Shared Sub checkBiaoJian()

        ' Each entry is read with (0) as its table code and (1) as its row collection. A code
        ' matching no branch is ignored, and if a code appears twice the later entry wins. An
        ' absent schedule leaves its field as it was, which is Nothing on first use; because the
        ' fields are Shared, it can also be a value left from an earlier run.
        For Each sheet As Object In QY_data.cwbb

            If "SB_QYFB09_ZBA" = sheet(0) Then

                MainTable = sheet(1)


            ElseIf "SB_QYFB09_FBA01_1" = sheet(0) Then


                ' All three variants of schedule one land in SubTable1, so the checks handle
                ' whichever one exists in the same way. SubTable2 works the same for schedule two.
                SubTable1 = sheet(1)

            ElseIf "SB_QYFB09_FBA01_2" = sheet(0) Then


                SubTable1 = sheet(1)

            ElseIf "SB_QYFB09_FBA01_3" = sheet(0) Then


                SubTable1 = sheet(1)

            ElseIf "SB_QYFB09_FBA02_1" = sheet(0) Then


                SubTable2 = sheet(1)

            ElseIf "SB_QYFB09_FBA02_2" = sheet(0) Then


                SubTable2 = sheet(1)

            ElseIf "SB_QYFB09_FBA02_3" = sheet(0) Then


                SubTable2 = sheet(1)

            ElseIf "SB_QYFB09_FBA03" = sheet(0) Then
                Fb3Sheet = sheet(1)


            ElseIf "SB_QYFB09_FBA04" = sheet(0) Then
                SubTable4 = sheet(1)


            ElseIf "SB_QYFB09_FBA05" = sheet(0) Then
                Fb5Sheet = sheet(1)


            ElseIf "SB_QYFB09_FBA06" = sheet(0) Then
                SubTable6 = sheet(1)

            ElseIf "SB_QYFB09_FBA07" = sheet(0) Then
                _fairValueSchedule = sheet(1)


            ElseIf "SB_QYFB09_FBA08" = sheet(0) Then
                _advertisingSchedule = sheet(1)

            ElseIf "SB_QYFB09_FBA09" = sheet(0) Then
                _depreciationSchedule = sheet(1)

            ElseIf "SB_QYFB09_FBA10" = sheet(0) Then
                _impairmentSchedule = sheet(1)


            ElseIf "SB_QYFB09_FBA11" = sheet(0) Then
                _equityInvestmentSchedule = sheet(1)

            End If

        Next


        ' The check routines run only after the loop above, because they read the fields it sets.
        checkSB_QYFB09_ZBA()
        checkSB_QYFB09_FB01()
        checkSB_QYFB09_FB02()
        checkSB_QYFB09_FB03()
        checkSB_QYFB09_FBA05()
        If Not isFB6Null Then
            checkSB_QYFB09_FBA06()
        End If

        checkSB_QYFB09_FBA07()
        checkSB_QYFB09_FBA08()
        checkSB_QYFB09_FBA09()
        checkSB_QYFB09_FBA10()
        If Not isFB11Null Then
            checkSB_QYFB09_FBA11()
        End If


    End Sub

End Class
