''' <summary>
''' Builds and manages a two-column panel of tax-sheet entries. config reads the shared QY_data
''' tables to decide which import objects exist, and setButtonData puts each one on the filled or
''' unfilled side by its isInput flag, showing the next free designer button there. Each side keeps
''' an ArrayList whose positions must match the visible button slots, so every move between sides
''' appends at slot Count and then shifts the source buttons left to close the gap. Clicking an
''' unfilled button opens its sheet and moves it to the filled side, and clicking a filled entry's
''' picture deletes the sheet and moves it back. btn_check_Click runs check on every filled entry,
''' then either shows the errors from QY_data.errmsg or exports a .dat file, and it resets
''' QY_data.cwbb and QY_data.errmsg before leaving its Try block.
''' </summary>
Public Class Form2
    ''' <summary>
    ''' Filled entries, in the same order as the visible slots of btn_hasEnter and pic_hasEnter:
    ''' entry i belongs to button slot i.
    ''' </summary>
    Dim hasEnteredLst As New System.Collections.ArrayList
    ''' <summary>
    ''' Unfilled entries, with entry i shown by btn_notEnter slot i.
    ''' </summary>
    Dim notEnteredLst As New System.Collections.ArrayList
    ''' <summary>
    ''' An upper bound of 20 gives 21 elements, and config binds only elements 0 to 19 to designer
    ''' buttons, so element 20 stays Nothing.
    ''' </summary>
    Dim btn_hasEnter(20) As Button
    Dim btn_notEnter(20) As Button
    ''' <summary>
    ''' Delete pictures, paired one-to-one with btn_hasEnter slots and shown only on the filled
    ''' side.
    ''' </summary>
    Dim pic_hasEnter(20) As PictureBox

    ''' <summary>
    ''' Shared handler for filled-side buttons. The button's slot number equals the entry's
    ''' position in hasEnteredLst.
    ''' </summary>
    Private Sub btn_hasEnder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_hasEnter_00.Click, btn_hasEnter_01.Click, btn_hasEnter_02.Click, btn_hasEnter_03.Click, btn_hasEnter_04.Click, btn_hasEnter_05.Click, btn_hasEnter_06.Click, btn_hasEnter_07.Click, btn_hasEnter_08.Click, btn_hasEnter_09.Click, btn_hasEnter_10.Click, btn_hasEnter_11.Click, btn_hasEnter_12.Click, btn_hasEnter_13.Click, btn_hasEnter_14.Click, btn_hasEnter_15.Click, btn_hasEnter_16.Click, btn_hasEnter_17.Click, btn_hasEnter_18.Click, btn_hasEnter_19.Click
        Dim click As Button = sender
        Dim index As Int16 '按钮的下标
        ' The prefix is 13 characters long, so Substring(13) leaves the two-digit suffix: for
        ' btn_hasEnter_07, Val gives 7. Designer names must keep this prefix length for the index
        ' to match the list position.
        index = Val(click.Name.Substring(13)) 'btn_hasEnter_

        ' A sheet that is already open is left alone, so the same entry is never opened twice from
        ' here.
        If hasEnteredLst(index).isOpen Then
            Exit Sub
        End If
        Try
            hasEnteredLst(index).open()
        Catch ex As Exception
            ' The entry named wfb gets its path from wfb.dat rather than an .xls file, so its
            ' failure shows a different message.
            If "wfb" = hasEnteredLst(index).filename Then
                MsgBox("无附表录入界面异常，请重新打开")
            Else
                MsgBox("EXCEL丢失或者被破坏不可打开，请确认后重新打开")
            End If
        End Try

    End Sub
    Private Sub btn_notEnder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_notEnter_00.Click, btn_notEnter_01.Click, btn_notEnter_02.Click, btn_notEnter_03.Click, btn_notEnter_04.Click, btn_notEnter_05.Click, btn_notEnter_06.Click, btn_notEnter_07.Click, btn_notEnter_08.Click, btn_notEnter_09.Click, btn_notEnter_10.Click, btn_notEnter_11.Click, btn_notEnter_12.Click, btn_notEnter_13.Click, btn_notEnter_14.Click, btn_notEnter_15.Click, btn_notEnter_16.Click, btn_notEnter_17.Click, btn_notEnter_18.Click, btn_notEnter_19.Click

        Dim click As Button = sender
        Dim index As Int16 '按钮的下标
        ' Same suffix parsing as the filled side: btn_notEnter_03 gives index 3.
        index = Val(click.Name.Substring(13)) 'btn_notEnter_
        If notEnteredLst(index).isOpen Then
            Exit Sub
        End If
        ' fileCopy is outside the Try, so an exception from it ends the handler with the entry
        ' still on the unfilled side. Only a failure in open is caught.
        notEnteredLst(index).fileCopy()
        Try
            notEnteredLst(index).open()
        Catch ex As Exception
            If "wfb" = notEnteredLst(index).filename Then
                MsgBox("无附表录入界面异常，请重新打开")
            Else
                MsgBox("EXCEL丢失或者被破坏不可打开，请确认后重新打开")
            End If
        End Try

        ' The move below runs after the Try, whether open succeeded or its message was shown.
        notEnteredLst(index).isEnter = True
        click.Visible = False
        ' The target slot is hasEnteredLst.Count, read before the Add, which is the first unused
        ' filled slot: with 3 filled entries the new one lands in slot 3.
        btn_hasEnter(hasEnteredLst.Count).Visible = True
        btn_hasEnter(hasEnteredLst.Count).Text = click.Text
        pic_hasEnter(hasEnteredLst.Count).Visible = True
        hasEnteredLst.Add(notEnteredLst(index))
        ' Remove takes the object itself. After it, list positions above index have moved down by
        ' one, but the buttons have not yet.
        notEnteredLst.Remove(notEnteredLst(index))
        ' The loop shifts button texts left to match the list. For example, with unfilled entries
        ' in slots 0 to 2 and slot 0 clicked, the count drops to 2. At i=0 button 0 takes button
        ' 1's text and button 1 is hidden, at i=1 button 1 takes button 2's text, and at i=2 the
        ' test 2 > 2 fails.
        For i As Int32 = index To btn_notEnter.Length - 2
            ' A slot is refilled only if it is hidden and the shrunken list still has an entry at
            ' that position.
            If btn_notEnter(i).Visible = False And notEnteredLst.Count > i Then
                btn_notEnter(i).Visible = True
                btn_notEnter(i).Text = btn_notEnter(i + 1).Text
                btn_notEnter(i + 1).Visible = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' An empty path skips both tests without a message. Otherwise the first failing test shows its
    ''' message and ends the method.
    ''' </summary>
    Private Sub checkExcel(ByVal txt_file As String)
        ' LastIndexOf finds ".xls" anywhere in the string, including inside ".xlsx", so any path
        ' containing ".xls" passes the extension test.
        If Not "".Equals(txt_file) And -1 = txt_file.LastIndexOf(".xls") And -1 = txt_file.LastIndexOf(".xlsx") Then
            MsgBox("您所选取得文件格式不对，请选择Excel文件！")
            txt_file = ""
            Exit Sub
        ElseIf Not "".Equals(txt_file) And IO.File.Exists(txt_file) = False Then
            MsgBox("您所选取得文件不存在或无法访问，请重新选择Excel文件！")
            txt_file = ""
            Exit Sub
        End If
    End Sub
    Private Sub btn_check_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_check.Click
        Dim tmp As String
        ' validateSSSQ receives both period pickers before the Try, so anything it throws is not
        ' caught by this handler.
        QY_common.validateSSSQ(__sssq_q.Value, __sssq_z.Value)
        Try
            Dim has_QY_CWBB As Boolean = False
            Dim has_QY_SDS As Boolean = False
            Dim QY_SDS_index As Int32 = 0
            Dim CWBB_index As Int32 = 0
            ' Records whether a financial-statement entry or an income-tax entry is filled. When
            ' several match, CWBB_index keeps the typeIdx of the last one and QY_SDS_index keeps
            ' its list position.
            For i As Int32 = 0 To hasEnteredLst.Count - 1
                If hasEnteredLst(i).isCwbb Then
                    CWBB_index = hasEnteredLst(i).typeIdx
                    has_QY_CWBB = True
                End If
                If hasEnteredLst(i).isSds Then
                    has_QY_SDS = True
                    QY_SDS_index = i
                End If
            Next

            ' Errors are inspected only after every filled entry's check has run, so the dialog
            ' lists them together.
            For j As Int32 = 0 To hasEnteredLst.Count - 1
                hasEnteredLst(j).check()
            Next

            ' Any error stops the export. Both shared lists are replaced so that the next click
            ' starts from empty ones.
            If QY_data.errmsg.count > 0 Then
                Dim errForm As New ErrMsgForm(QY_data.errmsg)
                errForm.ShowDialog()
                errForm.Dispose()
                QY_data.cwbb = New System.Collections.ArrayList
                QY_data.errmsg = New System.Collections.ArrayList
                Exit Sub
            End If
            ' The default name is 企业, then QY_data.nsrsbh, an underscore, the four-digit year and
            ' the two-digit month. In March it ends in the year followed by 03.
            save_form.FileName = "企业" & QY_data.nsrsbh & "_" & Now.ToString("yyyy") & Now.ToString("MM")

            If Windows.Forms.DialogResult.OK = save_form.ShowDialog() Then
                tmp = save_form.FileName
                ' The extension is added unless ".dat" already ends the name: "a.dat" has length 5
                ' and index 1 = 5 - 4, so nothing is added, while "a" gives -1 against -3 and
                ' becomes "a.dat".
                If tmp.LastIndexOf(".dat") <> tmp.Length - 4 Then
                    tmp = tmp + ".dat"
                End If
                FileExport.exportQyFile(tmp)
                MsgBox("导入文件已保存到指定位置！")
            End If

            ' Reached after an export or after the save dialog is cancelled, and the lists are
            ' reset in both cases.
            QY_data.cwbb = New System.Collections.ArrayList
            QY_data.errmsg = New System.Collections.ArrayList
        Catch ex As Exception
            QY_data.cwbb = New System.Collections.ArrayList
            QY_data.errmsg = New System.Collections.ArrayList
            ' The restart message is suppressed while QY_data.hasOpen is set, but the lists are
            ' reset either way.
            If Not QY_data.hasOpen Then
                MsgBox("程序异常终止，请重新启动")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds both columns from QY_data. It resets the lists, binds and hides every slot, then
    ''' adds entries in a fixed order, which also becomes their slot order. Button1_Click calls it
    ''' again to refresh the panel after the configuration file is replaced.
    ''' </summary>
    Public Sub config()
        hasEnteredLst.Clear()
        ' Cleared, then replaced by new instances, so the click handlers start from empty lists.
        hasEnteredLst = New System.Collections.ArrayList
        notEnteredLst.Clear()
        notEnteredLst = New System.Collections.ArrayList

        ' Element i must be the control whose name ends in the two-digit number i, because the
        ' click handlers parse that suffix to index both these arrays and the lists.
        btn_hasEnter(0) = btn_hasEnter_00
        btn_hasEnter(0).Visible = False
        btn_hasEnter(1) = btn_hasEnter_01
        btn_hasEnter(1).Visible = False
        btn_hasEnter(2) = btn_hasEnter_02
        btn_hasEnter(2).Visible = False
        btn_hasEnter(3) = btn_hasEnter_03
        btn_hasEnter(3).Visible = False
        btn_hasEnter(4) = btn_hasEnter_04
        btn_hasEnter(4).Visible = False
        btn_hasEnter(5) = btn_hasEnter_05
        btn_hasEnter(5).Visible = False
        btn_hasEnter(6) = btn_hasEnter_06
        btn_hasEnter(6).Visible = False
        btn_hasEnter(7) = btn_hasEnter_07
        btn_hasEnter(7).Visible = False
        btn_hasEnter(8) = btn_hasEnter_08
        btn_hasEnter(8).Visible = False
        btn_hasEnter(9) = btn_hasEnter_09
        btn_hasEnter(9).Visible = False
        btn_hasEnter(10) = btn_hasEnter_10
        btn_hasEnter(10).Visible = False
        btn_hasEnter(11) = btn_hasEnter_11
        btn_hasEnter(11).Visible = False
        btn_hasEnter(12) = btn_hasEnter_12
        btn_hasEnter(12).Visible = False
        btn_hasEnter(13) = btn_hasEnter_13
        btn_hasEnter(13).Visible = False
        btn_hasEnter(14) = btn_hasEnter_14
        btn_hasEnter(14).Visible = False
        btn_hasEnter(15) = btn_hasEnter_15
        btn_hasEnter(15).Visible = False
        btn_hasEnter(16) = btn_hasEnter_16
        btn_hasEnter(16).Visible = False
        btn_hasEnter(17) = btn_hasEnter_17
        btn_hasEnter(17).Visible = False
        btn_hasEnter(18) = btn_hasEnter_18
        btn_hasEnter(18).Visible = False
        btn_hasEnter(19) = btn_hasEnter_19
        btn_hasEnter(19).Visible = False


        ' Same binding rule for the unfilled buttons: element i is btn_notEnter_ with suffix i.
        btn_notEnter(0) = btn_notEnter_00
        btn_notEnter(0).Visible = False
        btn_notEnter(1) = btn_notEnter_01
        btn_notEnter(1).Visible = False
        btn_notEnter(2) = btn_notEnter_02
        btn_notEnter(2).Visible = False
        btn_notEnter(3) = btn_notEnter_03
        btn_notEnter(3).Visible = False
        btn_notEnter(4) = btn_notEnter_04
        btn_notEnter(4).Visible = False
        btn_notEnter(5) = btn_notEnter_05
        btn_notEnter(5).Visible = False
        btn_notEnter(6) = btn_notEnter_06
        btn_notEnter(6).Visible = False
        btn_notEnter(7) = btn_notEnter_07
        btn_notEnter(7).Visible = False
        btn_notEnter(8) = btn_notEnter_08
        btn_notEnter(8).Visible = False
        btn_notEnter(9) = btn_notEnter_09
        btn_notEnter(9).Visible = False
        btn_notEnter(10) = btn_notEnter_10
        btn_notEnter(10).Visible = False
        btn_notEnter(11) = btn_notEnter_11
        btn_notEnter(11).Visible = False
        btn_notEnter(12) = btn_notEnter_12
        btn_notEnter(12).Visible = False
        btn_notEnter(13) = btn_notEnter_13
        btn_notEnter(13).Visible = False
        btn_notEnter(14) = btn_notEnter_14
        btn_notEnter(14).Visible = False
        btn_notEnter(15) = btn_notEnter_15
        btn_notEnter(15).Visible = False
        btn_notEnter(16) = btn_notEnter_16
        btn_notEnter(16).Visible = False
        btn_notEnter(17) = btn_notEnter_17
        btn_notEnter(17).Visible = False
        btn_notEnter(18) = btn_notEnter_18
        btn_notEnter(18).Visible = False
        btn_notEnter(19) = btn_notEnter_19
        btn_notEnter(19).Visible = False

        ' Pictures follow the filled buttons slot for slot, so pic_hasEnter(i) deletes the entry
        ' shown by btn_hasEnter(i).
        pic_hasEnter(0) = pic_hasEnter_00
        pic_hasEnter(0).Visible = False
        pic_hasEnter(1) = pic_hasEnter_01
        pic_hasEnter(1).Visible = False
        pic_hasEnter(2) = pic_hasEnter_02
        pic_hasEnter(2).Visible = False
        pic_hasEnter(3) = pic_hasEnter_03
        pic_hasEnter(3).Visible = False
        pic_hasEnter(4) = pic_hasEnter_04
        pic_hasEnter(4).Visible = False
        pic_hasEnter(5) = pic_hasEnter_05
        pic_hasEnter(5).Visible = False
        pic_hasEnter(6) = pic_hasEnter_06
        pic_hasEnter(6).Visible = False
        pic_hasEnter(7) = pic_hasEnter_07
        pic_hasEnter(7).Visible = False
        pic_hasEnter(8) = pic_hasEnter_08
        pic_hasEnter(8).Visible = False
        pic_hasEnter(9) = pic_hasEnter_09
        pic_hasEnter(9).Visible = False
        pic_hasEnter(10) = pic_hasEnter_10
        pic_hasEnter(10).Visible = False
        pic_hasEnter(11) = pic_hasEnter_11
        pic_hasEnter(11).Visible = False
        pic_hasEnter(12) = pic_hasEnter_12
        pic_hasEnter(12).Visible = False
        pic_hasEnter(13) = pic_hasEnter_13
        pic_hasEnter(13).Visible = False
        pic_hasEnter(14) = pic_hasEnter_14
        pic_hasEnter(14).Visible = False
        pic_hasEnter(15) = pic_hasEnter_15
        pic_hasEnter(15).Visible = False
        pic_hasEnter(16) = pic_hasEnter_16
        pic_hasEnter(16).Visible = False
        pic_hasEnter(17) = pic_hasEnter_17
        pic_hasEnter(17).Visible = False
        pic_hasEnter(18) = pic_hasEnter_18
        pic_hasEnter(18).Visible = False
        pic_hasEnter(19) = pic_hasEnter_19
        pic_hasEnter(19).Visible = False

        ' Stops before touching QY_data if the first designer controls have not been created.
        If btn_hasEnter(0) Is Nothing Or btn_notEnter(0) Is Nothing Then
            Exit Sub
        End If

        ' The folder path returned here is the base of every sheet filepath built below.
        QY_data.filePath = FileExport.createFolder()
        txtbox_dir.Text = QY_data.filePath

        ' Labels use the same numbers as the values in cwbbOptList. Element 5 is left unset.
        Dim cwbbInfo(5) As String
        cwbbInfo(0) = "保险业财务报表"
        cwbbInfo(1) = "非保险、金融财务报表"
        cwbbInfo(2) = "事业单位财务报表"
        cwbbInfo(3) = "新准则财务报表"
        cwbbInfo(4) = "银行业财务报表"

        ' A keyed Collection maps each statement table key to its type index, so key SB_LRB gives
        ' 1.
        Dim cwbbOptList As New Collection
        cwbbOptList.Add(0, "SB_BXQYFBZXJLLB")
        cwbbOptList.Add(1, "SB_LRB")
        cwbbOptList.Add(2, "SB_SSMBQYDWSRZCB")
        cwbbOptList.Add(3, "SB_SSGSLRB")
        cwbbOptList.Add(4, "SB_YHYLRB")

        ' The same keys in priority order, which the loop below walks.
        Dim cwbbOptionList As New Collection
        cwbbOptionList.Add("SB_BXQYFBZXJLLB")
        cwbbOptionList.Add("SB_LRB")
        cwbbOptionList.Add("SB_SSMBQYDWSRZCB")
        cwbbOptionList.Add("SB_SSGSLRB")
        cwbbOptionList.Add("SB_YHYLRB")
        ' Exit For means only the first key found in QY_data.info produces an entry. If info holds
        ' both SB_LRB and SB_YHYLRB, only type 1 is added, labelled 非保险、金融财务报表.
        For Each item As String In cwbbOptionList
            If Array.IndexOf(QY_data.info, item) <> -1 Then
                Dim cwbbFile As New importCWBB()
                cwbbFile.typeIdx = cwbbOptList(item)
                ' cTmp2 is looked up with the index as a string. When no name is stored under it,
                ' filename and filepath stay unset.
                If QY_data.cTmp2.Contains(CStr(cwbbOptList(item))) Then
                    cwbbFile.filename = QY_data.cTmp2.Item(CStr(cwbbOptList(item)))
                    ' With a stored name N, the path becomes QY_data.filePath, a backslash, N and
                    ' ".xls".
                    cwbbFile.filepath = QY_data.filePath & "\" & QY_data.cTmp2.Item(CStr(cwbbOptList(item))) & ".xls"
                End If
                setButtonData(cwbbFile, cwbbInfo(cwbbOptList(item)))
                Exit For
            End If
        Next item

        Dim hasAdded As Boolean = False
        ' hasAdded is true only in January, April, July and October.
        Dim flag As Int32 = DateAndTime.Now.Month
        hasAdded = (flag = 1 Or flag = 4 Or flag = 7 Or flag = 10)
        ' Each gated block reads the element two places after its key in QY_data.info, so info
        ' must hold at least two more elements after any key that is found.
        Dim QY_SDS As Int32 = Array.IndexOf(QY_data.info, "SB_ZFB_QYSDSCZSBB_2014")
        If -1 <> QY_SDS Then
            Dim QY_SDS_value As String = QY_data.info(QY_SDS + 2)
            ' A sheet whose value is "30" appears only when hasAdded is true, and any other value
            ' adds it every month. With "30", it is skipped in May and added in July.
            If (Not "30".Equals(QY_SDS_value)) Or hasAdded Then
                Dim QY_SDS_YJNS As New importSDS_MONTHQUARTER_A
                QY_SDS_YJNS.filename = "SB_QYSDSYJNS_2015"
                QY_SDS_YJNS.filepath = QY_data.filePath + "\SB_QYSDSYJNS_2015" + ".xls"
                setButtonData(QY_SDS_YJNS, "企业所得税(月度)录入_A类1")
            End If
        End If

        ' Annual sheets are added whenever their key is present, with no month or value test.
        If -1 <> Array.IndexOf(QY_data.info, "SB_NDSDS_2014") Then
            Dim QY_SDS_NDSDS As New importSDS_YEAR_A
            QY_SDS_NDSDS.filename = "SB_NDSDS_2014"
            QY_SDS_NDSDS.filepath = QY_data.filePath + "\SB_NDSDS_2014" + ".xls"
            setButtonData(QY_SDS_NDSDS, "企业所得税(年度)录入_A类")
        End If

        QY_SDS = Array.IndexOf(QY_data.info, "SB_ZFB_QYSDSYJHDSBB_2014")
        If -1 <> QY_SDS Then
            Dim QY_SDS_value As String = QY_data.info(QY_SDS + 2)
            If (Not "30".Equals(QY_SDS_value)) Or hasAdded Then
                Dim QY_SDS_YJNS As New importSDS_MONTHQUARTER_B
                QY_SDS_YJNS.filename = "SB_HDZSQYSDS_2015"
                QY_SDS_YJNS.filepath = QY_data.filePath + "\SB_HDZSQYSDS_2015" + ".xls"
                setButtonData(QY_SDS_YJNS, "企业所得税(月度)录入_B类")
            End If
        End If
        If -1 <> Array.IndexOf(QY_data.info, "SB_NDSDS_2014B") Then
            Dim QY_SDS_NDSDS As New importSDS_YEAR_B
            ' Key SB_NDSDS_2014B drives a file named SB_QYFB15B, so the file name cannot be
            ' derived from the key.
            QY_SDS_NDSDS.filename = "SB_QYFB15B"
            QY_SDS_NDSDS.filepath = QY_data.filePath + "\SB_QYFB15B" + ".xls"
            setButtonData(QY_SDS_NDSDS, "企业所得税(年度)录入_B类")
        End If

        Dim QY_FDC As Int32 = Array.IndexOf(QY_data.info, "SB_FCSCZFWNS")
        If -1 <> QY_FDC Then
            Dim QY_FDC_value As String = QY_data.info(QY_FDC + 2)
            If (Not "30".Equals(QY_FDC_value)) Or hasAdded Then
                Dim QY_SDS_FDC As New importFCS
                QY_SDS_FDC.filename = "SB_FCSCZFWNS"
                QY_SDS_FDC.filepath = QY_data.filePath + "\SB_FCSCZFWNS" + ".xls"
                setButtonData(QY_SDS_FDC, "房产税录入")
            End If
        End If

        Dim QY_ZYS As Int32 = Array.IndexOf(QY_data.info, "SB_ZYSNS")
        If -1 <> QY_ZYS Then
            Dim QY_ZYS_value As String = QY_data.info(QY_ZYS + 2)
            If (Not "30".Equals(QY_ZYS_value)) Or hasAdded Then
                Dim QY_SDS_FDC As New importZYS
                QY_SDS_FDC.filename = "SB_ZYSNS"
                QY_SDS_FDC.filepath = QY_data.filePath + "\SB_ZYSNS" + ".xls"
                setButtonData(QY_SDS_FDC, "资源税录入")
            End If
        End If

        ' The key is SB_YYSNSSBB, but the file is named SB_YYSNS.
        Dim QY_YYS As Int32 = Array.IndexOf(QY_data.info, "SB_YYSNSSBB")
        If -1 <> QY_YYS Then
            Dim QY_YYS_value As String = QY_data.info(QY_YYS + 2)
            If (Not "30".Equals(QY_YYS_value)) Or hasAdded Then
                Dim QY_SDS_YYS As New importYYS
                QY_SDS_YYS.filename = "SB_YYSNS"
                QY_SDS_YYS.filepath = QY_data.filePath + "\SB_YYSNS" + ".xls"
                setButtonData(QY_SDS_YYS, "营业税录入")
            End If
        End If

        Dim QY_SJTGSDBC As Int32 = Array.IndexOf(QY_data.info, "SB_SJTGSDBC")
        If -1 <> QY_SJTGSDBC Then
            Dim QY_SJTGSDBC_value As String = QY_data.info(QY_SJTGSDBC + 2)
            If (Not "30".Equals(QY_SJTGSDBC_value)) Or hasAdded Then
                Dim QY_SJTGSDBC_YYS As New importSJTGSDBC
                QY_SJTGSDBC_YYS.filename = "SB_SJTGSDBC"
                QY_SJTGSDBC_YYS.filepath = QY_data.filePath + "\SB_SJTGSDBC" + ".xls"
                setButtonData(QY_SJTGSDBC_YYS, "投资者个税（查账）")
            End If
        End If

        Dim QY_SJTGSDBH As Int32 = Array.IndexOf(QY_data.info, "SB_SJTGSDBH")
        If -1 <> QY_SJTGSDBH Then
            Dim QY_SJTGSDBH_value As String = QY_data.info(QY_SJTGSDBH + 2)
            If (Not "30".Equals(QY_SJTGSDBH_value)) Or hasAdded Then
                Dim QY_SJTGSDBH_YYS As New importSJTGSDBH
                QY_SJTGSDBH_YYS.filename = "SB_SJTGSDBH"
                QY_SJTGSDBH_YYS.filepath = QY_data.filePath + "\SB_SJTGSDBH" + ".xls"
                setButtonData(QY_SJTGSDBH_YYS, "投资者个税（核定）")
            End If
        End If

        Dim QY_GRCBJYB As Int32 = Array.IndexOf(QY_data.info, "SB_GRCBJYB")
        If -1 <> QY_GRCBJYB Then
            Dim QY_GRCBJYB_value As String = QY_data.info(QY_GRCBJYB + 2)
            If (Not "30".Equals(QY_GRCBJYB_value)) Or hasAdded Then
                Dim QY_GRCBJYB_YYS As New importGRCBJYB
                QY_GRCBJYB_YYS.filename = "SB_GRCBJYB"
                QY_GRCBJYB_YYS.filepath = QY_data.filePath + "\SB_GRCBJYB" + ".xls"
                setButtonData(QY_GRCBJYB_YYS, "承包承租个税")
            End If
        End If


        ' Here key SB_CXSBB_2015_FB12 drives the SB_CZTDSYS sheet.
        Dim QY_CZTDSYS As Int32 = Array.IndexOf(QY_data.info, "SB_CXSBB_2015_FB12")
        If -1 <> QY_CZTDSYS Then
            Dim QY_CZTDSYS_value As String = QY_data.info(QY_CZTDSYS + 2)
            If (Not "30".Equals(QY_CZTDSYS_value)) Or hasAdded Then
                Dim QY_CZTDSYS_YYS As New importCZTDSYS
                QY_CZTDSYS_YYS.filename = "SB_CZTDSYS"
                QY_CZTDSYS_YYS.filepath = QY_data.filePath + "\SB_CZTDSYS" + ".xls"
                setButtonData(QY_CZTDSYS_YYS, "城镇土地使用税")
            End If
        End If


        ' This label matches the SB_FCSCZFWNS block's label, so two buttons can show the same
        ' text.
        Dim QY_FCS_2015 As Int32 = Array.IndexOf(QY_data.info, "SB_CXSBB_2015_FB10_NEW")
        If -1 <> QY_FCS_2015 Then
            Dim QY_FCS_2015_value As String = QY_data.info(QY_FCS_2015 + 2)
            If (Not "30".Equals(QY_FCS_2015_value)) Or hasAdded Then
                Dim QY_FCS_2015_YYS As New importFCS_2015
                QY_FCS_2015_YYS.filename = "SB_FCSCZFWNS_2015"
                QY_FCS_2015_YYS.filepath = QY_data.filePath + "\SB_FCSCZFWNS_2015" + ".xls"
                setButtonData(QY_FCS_2015_YYS, "房产税录入")
            End If
        End If

        ' Array.IndexOf compares whole elements, so SB_CXSBB_2015_FB1 does not match FB10_NEW or
        ' FB12.
        Dim QY_YHS As Int32 = Array.IndexOf(QY_data.info, "SB_CXSBB_2015_FB1")
        If -1 <> QY_YHS Then
            Dim QY_YHS_value As String = QY_data.info(QY_YHS + 2)
            If (Not "30".Equals(QY_YHS_value)) Or hasAdded Then
                Dim QY_YHS_YYS As New importYHS
                QY_YHS_YYS.filename = "SB_YHS"
                QY_YHS_YYS.filepath = QY_data.filePath + "\SB_YHS" + ".xls"
                setButtonData(QY_YHS_YYS, "印花税录入")
            End If
        End If

        Dim QY_CCS As Int32 = Array.IndexOf(QY_data.info, "SB_CXSBB_2015_FB7")
        If -1 <> QY_CCS Then
            Dim QY_CCS_value As String = QY_data.info(QY_CCS + 2)
            If (Not "30".Equals(QY_CCS_value)) Or hasAdded Then
                Dim QY_CCS_YYS As New importCCS
                QY_CCS_YYS.filename = "SB_CCS"
                QY_CCS_YYS.filepath = QY_data.filePath + "\SB_CCS" + ".xls"
                setButtonData(QY_CCS_YYS, "车船税录入")
            End If
        End If

        Dim QY_TDZZS1 As Int32 = Array.IndexOf(QY_data.info, "SB_CXSBB_2015_FB2")
        If -1 <> QY_TDZZS1 Then
            Dim QY_TDZZS1_value As String = QY_data.info(QY_TDZZS1 + 2)
            If (Not "30".Equals(QY_TDZZS1_value)) Or hasAdded Then
                Dim QY_TDZZS1_YYS As New importTDZZS1
                QY_TDZZS1_YYS.filename = "SB_TDZZS1"
                QY_TDZZS1_YYS.filepath = QY_data.filePath + "\SB_TDZZS1" + ".xls"
                setButtonData(QY_TDZZS1_YYS, "土地增值税纳税申报（一）")
            End If
        End If

        Dim QY_TDZZS2 As Int32 = Array.IndexOf(QY_data.info, "SB_CXSBB_2015_FB3")
        If -1 <> QY_TDZZS2 Then
            Dim QY_TDZZS2_value As String = QY_data.info(QY_TDZZS2 + 2)
            If (Not "30".Equals(QY_TDZZS2_value)) Or hasAdded Then
                Dim QY_TDZZS2_YYS As New importTDZZS2
                QY_TDZZS2_YYS.filename = "SB_TDZZS2"
                QY_TDZZS2_YYS.filepath = QY_data.filePath + "\SB_TDZZS2" + ".xls"
                setButtonData(QY_TDZZS2_YYS, "土地增值税纳税申报（二）")
            End If
        End If

        Dim QY_TDZZS3 As Int32 = Array.IndexOf(QY_data.info, "SB_CXSBB_2015_FB4")
        If -1 <> QY_TDZZS3 Then
            Dim QY_TDZZS3_value As String = QY_data.info(QY_TDZZS3 + 2)
            If (Not "30".Equals(QY_TDZZS3_value)) Or hasAdded Then
                Dim QY_TDZZS3_YYS As New importTDZZS3
                QY_TDZZS3_YYS.filename = "SB_TDZZS3"
                QY_TDZZS3_YYS.filepath = QY_data.filePath + "\SB_TDZZS3" + ".xls"
                setButtonData(QY_TDZZS3_YYS, "土地增值税纳税申报（三）")
            End If
        End If


        ' The no-attachment entry is added last, and only when QY_data.wsbbLst is non-empty. Its
        ' path ends in wfb.dat, not .xls.
        If QY_data.wsbbLst.Count > 0 Then
            Dim filename As String = QY_data.filePath + "\wfb.dat"
            Dim wfb As New importWfb
            wfb.filename = "wfb"
            wfb.filepath = filename
            setButtonData(wfb, "无附表申报录入")
        End If


    End Sub
    ''' <summary>
    ''' Slot Count is read before the Add, so the slot and the list position agree. A 21st entry on
    ''' one side would reach element 20, which config never binds.
    ''' </summary>
    Private Sub setButtonData(ByVal tmp As importFile, ByVal btn_txt As String)
        If tmp.isInput Then
            btn_hasEnter(hasEnteredLst.Count).Visible = True
            btn_hasEnter(hasEnteredLst.Count).Text = btn_txt
            pic_hasEnter(hasEnteredLst.Count).Visible = True
            hasEnteredLst.Add(tmp)
        Else
            ' Unfilled buttons have no picture, so only the button is shown.
            btn_notEnter(notEnteredLst.Count).Visible = True
            btn_notEnter(notEnteredLst.Count).Text = btn_txt
            notEnteredLst.Add(tmp)
        End If
    End Sub
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim year As Int32 = Now.Year
        ' Defaults the period to the whole previous month: in March the start is February 1 and
        ' the end is February's last day. DateSerial rolls month 0 back, so in January the start
        ' is December 1 of the previous year.
        Dim sd As DateTime = DateAndTime.DateSerial(year, Now.Month - 1, 1)
        __sssq_q.Value = sd
        Dim ed As DateTime = DateAndTime.DateSerial(Now.Year, Now.Month, 0) '上一个月最后一天。
        __sssq_z.Value = ed

    End Sub

    ''' <summary>
    ''' Shows Form3 modally, and nothing is read back from it here.
    ''' </summary>
    Private Sub btn_wfbsb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim selectWFBSB As New Form3
        selectWFBSB.ShowDialog()
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The chosen file overwrites config.ini in the application's startup folder.
        Dim configPath As String = Application.StartupPath + "\" + "config.ini"
        If Windows.Forms.DialogResult.OK = file_form.ShowDialog() Then
            FileCopy(file_form.FileName, configPath)
            ' config runs last, so the panel is rebuilt after MainForm.MainForm_Load has run on
            ' the new file.
            MainForm.MainForm_Load()
            config()
        End If
    End Sub
    ''' <summary>
    ''' Deletes a filled entry's sheet and moves the entry back to the unfilled side.
    ''' </summary>
    Private Sub pic_hasEnter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pic_hasEnter_00.Click, pic_hasEnter_01.Click, pic_hasEnter_02.Click, pic_hasEnter_03.Click, pic_hasEnter_04.Click, pic_hasEnter_05.Click, pic_hasEnter_06.Click, pic_hasEnter_07.Click, pic_hasEnter_08.Click, pic_hasEnter_09.Click, pic_hasEnter_10.Click, pic_hasEnter_11.Click, pic_hasEnter_12.Click, pic_hasEnter_13.Click, pic_hasEnter_14.Click, pic_hasEnter_15.Click, pic_hasEnter_16.Click, pic_hasEnter_17.Click, pic_hasEnter_18.Click, pic_hasEnter_19.Click

        Dim click As PictureBox = sender
        Dim index As Int16 '图片的下标
        ' The prefix pic_hasEnter_ is also 13 characters, so the suffix gives the filled slot and
        ' list position.
        index = Val(click.Name.Substring(13)) 'pic_hasEnter_
        ' The entry of an open sheet cannot be deleted, so the click is ignored.
        If hasEnteredLst(index).isOpen Then
            Exit Sub
        End If
        Dim result As MsgBoxResult = MsgBox("是否删除？", MsgBoxStyle.YesNo, "请确认")
        If (result = MsgBoxResult.No) Then
            Exit Sub
        End If
        ' fileDel runs before any list changes. If it throws, the entry stays on the filled side.
        hasEnteredLst(index).fileDel()
        hasEnteredLst(index).isEnter = False
        btn_hasEnter(index).Visible = False
        click.Visible = False

        btn_notEnter(notEnteredLst.Count).Visible = True
        ' The text is read from the filled button just hidden, which keeps its text after Visible
        ' is cleared.
        btn_notEnter(notEnteredLst.Count).Text = btn_hasEnter(index).Text
        notEnteredLst.Add(hasEnteredLst(index))
        hasEnteredLst.Remove(hasEnteredLst(index))
        ' Closes the gap as on the unfilled side, but also moves the pictures. For example, with
        ' filled entries in slots 0 to 2 and picture 1 clicked, slot 1 takes slot 2's text, button
        ' 2 and picture 2 are hidden, and at i=2 the test 2 > 2 stops further shifts.
        For i As Int32 = index To btn_hasEnter.Length - 2
            If btn_hasEnter(i).Visible = False And hasEnteredLst.Count > i Then
                btn_hasEnter(i).Visible = True
                btn_hasEnter(i).Text = btn_hasEnter(i + 1).Text
                pic_hasEnter(i).Visible = True
                btn_hasEnter(i + 1).Visible = False
                pic_hasEnter(i + 1).Visible = False
            End If
        Next
    End Sub
End Class
