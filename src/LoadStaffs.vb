''' <summary>
''' Reads the two staff sheets of an Excel workbook through ADO, the non-foreign staff sheet first
''' and then the foreign staff sheet, and loads each row into shared state on CommonData. Each cell
''' is stripped of spaces and "?". Drop-down columns are translated through lookup tables on
''' CommonData.cons, and failed rule checks add messages to CommonData.errMsg and set
''' CommonData.hasErr instead of stopping the import. Accepted rows are stored in CommonData._staffs
''' or CommonData._statffWs under a key of name, certificate type and certificate number, and
''' CommonData.zgZjlen counts the new entries. The function returns False only after an exception or
''' when no entry was added, so callers must read hasErr to learn whether validation failed.
''' </summary>
Public Class LoadStaffs


    ''' <summary>
    ''' 装载人员基础信息
    ''' </summary>
    Public Shared Function ImportStaffSheets(ByVal path As String)
        ' The connection and recordset are created before the Try so the Finally block can test
        ' their State even when opening the file fails.
        Dim conn As ADODB.Connection = New ADODB.Connection
        Dim rs As New ADODB.Recordset
        ' count serves both as the row number shown in messages and as the progress marker read by
        ' the Catch block; it is reset to 1 for each sheet and raised before a row is checked, so
        ' the first data record is reported as row 2.
        Dim count As Integer = 0
        ' isOversea records which sheet's loop last started a row, so the Catch block can name
        ' that sheet in its message.
        Dim isOversea As Boolean = False
        Try

            conn = OpenFile.getConnection(path, True)

            ' Reset here because only the entries added during this call are counted; keys already
            ' present in the staff collections are skipped without being counted.
            CommonData.zgZjlen = 0


            Dim comXs1 As String

            ' The column order of this SELECT fixes the indexes used below: 1 name, 2 certificate
            ' type, 3 certificate number, 6 delivery method, 7 mailing address, 17 employee flag,
            ' 18 work unit.
            comXs1 = "SELECT [工号],[姓名],[证照类型],[证照号码],[职业],[职务],[年度完税证明送达方式],[完税证明邮寄地址],[邮寄地址邮政编码],[户籍所在地地址],[学历],[销售费用大包干人员及特殊行业人员],[联系电话],[医疗保险金],[养老保险金],[住房公积金],[失业保险金],[是否雇员],[工作单位] FROM [非外籍人员信息$]"

            ' A static cursor with the default lock gives a read-only snapshot of the sheet.
            rs.Open(comXs1, conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            count = 1
            Dim j As Integer = 0
            Dim fsCount1 As Integer = rs.Fields.Count
            Dim zjhm As String
            ' zjhms serves the first sheet and zjhms1 the second, each keyed by certificate
            ' number, so duplicates are found within a sheet but not across the two sheets.
            Dim zjhms As New Microsoft.VisualBasic.Collection

            Dim zjhms1 As New Microsoft.VisualBasic.Collection

            CommonData.chkSht = "非外籍员工基础信息"
            While Not rs.EOF
                If 1 = count Then
                    isOversea = False
                End If
                count = count + 1
                Dim x1 As New ArrayList

                ' ifBreak1 stays True only if every cell in the row is empty; bk records that at
                ' least one required cell is empty.
                Dim ifBreak1 As Boolean = True
                Dim bk As Boolean = False
                For i1 As Integer = 0 To fsCount1 - 1
                    Dim v As String = ""
                    If Not Convert.IsDBNull(rs.Fields(i1).Value) Then
                        v = rs.Fields(i1).Value

                    End If
                    ' Spaces and "?" are removed before any check, so lookups, the name check and
                    ' the keys all see the stripped text, and a cell holding only spaces counts as
                    ' empty.
                    v = v.Replace(" ", "").Replace("?", "")
                    ' Columns 0 (staff number) and 7 (mailing address) may be empty; an empty cell
                    ' in any other column flags the row, but the message is raised only after the
                    ' all-empty test below.
                    If Not bk And "".Equals(v) And Not 0 = i1 And Not 7 = i1 Then
                        bk = True
                    End If
                    If Not "".Equals(v) Then



                        ifBreak1 = False
                        ' A drop-down cell is looked up by its displayed text and replaced with
                        ' the value stored for it; unknown text keeps its raw value and records an
                        ' error, and the row goes on, so later checks see the raw text.
                        Select Case i1
                            Case 2
                                If CommonData.cons.TaxCollectionTypes.Contains(v) Then

                                    v = CommonData.cons.TaxCollectionTypes(v)
                                Else

                                    CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & count & "]行""证照类型""必须从下拉列表中选择】")
                                    CommonData.hasErr = True

                                End If

                            Case 4
                                If CommonData.cons.Summaries.Contains(v) Then

                                    v = CommonData.cons.Summaries(v)
                                Else

                                    CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & count & "]行""职业""必须从下拉列表中选择】")
                                    CommonData.hasErr = True

                                End If

                            Case 5
                                If CommonData.cons.Positions.Contains(v) Then

                                    v = CommonData.cons.Positions(v)
                                Else

                                    CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & count & "]行""职务""必须从下拉列表中选择】")
                                    CommonData.hasErr = True

                                End If

                            Case 10
                                If CommonData.cons._htXl.Contains(v) Then

                                    v = CommonData.cons._htXl(v)
                                Else

                                    CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & count & "]行""学历""必须从下拉列表中选择】")
                                    CommonData.hasErr = True

                                End If

                            ' Columns 13 to 17 all use the _htTF table, so the same set of answers
                            ' is accepted for each of them.
                            Case 13
                                If CommonData.cons._htTF.Contains(v) Then

                                    v = CommonData.cons._htTF(v)
                                Else

                                    CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & count & "]行""医疗保险金""必须从下拉列表中选择】")
                                    CommonData.hasErr = True

                                End If

                            Case 14
                                If CommonData.cons._htTF.Contains(v) Then

                                    v = CommonData.cons._htTF(v)
                                Else

                                    CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & count & "]行""养老保险金""必须从下拉列表中选择】")
                                    CommonData.hasErr = True

                                End If

                            Case 15
                                If CommonData.cons._htTF.Contains(v) Then

                                    v = CommonData.cons._htTF(v)
                                Else

                                    CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & count & "]行""住房公积金""必须从下拉列表中选择】")
                                    CommonData.hasErr = True

                                End If

                            Case 16
                                If CommonData.cons._htTF.Contains(v) Then

                                    v = CommonData.cons._htTF(v)
                                Else

                                    CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & count & "]行""失业保险金""必须从下拉列表中选择】")
                                    CommonData.hasErr = True

                                End If

                            Case 17
                                If CommonData.cons._htTF.Contains(v) Then

                                    v = CommonData.cons._htTF(v)
                                Else

                                    CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & count & "]行""是否雇员""必须从下拉列表中选择】")
                                    CommonData.hasErr = True

                                End If

                        End Select
                    End If
                    ' Each column is added whether or not it is empty, so positions in x1 match
                    ' the SELECT order.
                    x1.Add(v)


                Next

                ' A fully empty row ends reading of this sheet; no rows below it are read.
                If ifBreak1 Then

                    Exit While

                End If
                ' chkRows holds the 1-based count of rows reached in the current sheet and is set
                ' before the row's remaining checks.
                CommonData.chkRows = j + 1
                If bk Then
                    CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & count & "]行土黄色列不能为空】")
                    CommonData.hasErr = True
                End If


                ' Column 6 is not converted, so it is compared with its displayed text; this rule
                ' is the reason column 7 is exempt from the general empty check.
                If "".Equals(x1.Item(7)) AndAlso "邮寄".Equals(x1.Item(6)) Then

                    CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & count & "]行年度完税证明送达方式为邮寄时，完税证明邮寄地址列不能为空】")
                    CommonData.hasErr = True

                End If

                ' The duplicate test uses only the Collection key; a repeated number is reported,
                ' yet the row still goes on to the key check below.
                zjhm = x1.Item(3)
                If zjhms.Contains(zjhm) Then

                    CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & count & "]行证照号码存在重复】")
                    CommonData.hasErr = True

                Else

                    Dim zj As New Microsoft.VisualBasic.Collection
                    zj.Add(x1.Item(3), "zjhm")
                    zjhms.Add(zj, zjhm)

                End If

                If Not CommonData.isChCharecter(x1.Item(1)) Then

                    CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & count & "]行人的姓名必须是汉字】")
                    CommonData.hasErr = True

                End If

                ' x1.Item(2) now holds the converted type value, so "10" is compared with the
                ' output of the lookup table, not with the displayed text.
                If "10".Equals(x1.Item(2)) And Not CommonData.isID(zjhm) Then


                    CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & count & "]行人的身份证号不正确】")
                    CommonData.hasErr = True

                End If


                ' Column 17 is also compared after conversion; a row marked with "Y" must have a
                ' work unit equal to CommonData.nsrmc.
                If "Y".Equals(x1.Item(17)) AndAlso (Not CommonData.nsrmc.Equals(x1.Item(18))) Then
                    CommonData.errMsg.Add("【非外籍人员信息子模板：第[" & count & "]行人是雇员但工作单位与输入的不一致】")
                    CommonData.hasErr = True
                End If

                ' For example, name A, converted type T and number N give the key "ATN"; a later
                ' row with the same three values is neither stored again nor counted.
                Dim key1 As String = x1.Item(1).ToString() & x1.Item(2).ToString() & x1.Item(3).ToString()

                If Not CommonData._staffs.Contains(key1) Then

                    Dim base As New Microsoft.VisualBasic.Collection
                    ' Each stored entry is a Collection whose "basicInfo" item is the row's
                    ' ArrayList of column values.
                    base.Add(x1, "basicInfo")

                    CommonData._staffs.Add(base, key1)
                    CommonData.zgZjlen = CommonData.zgZjlen + 1
                End If

                j = j + 1
                rs.MoveNext()

            End While
            ' Closing the recordset lets the same object be reopened on the second sheet.
            rs.Close()

            Dim comXs2 As String

            ' In this sheet the indexes are 1 Chinese name, 3 certificate type, 4 certificate
            ' number and 5, 22, 25 the date columns; each bracketed name must match the sheet
            ' header exactly, including the trailing space in [国籍 ].
            comXs2 = "SELECT [工号],[中文姓名],[英文姓名],[证照类型],[证照号码],[出生日期],[国籍 ],[性别],[通信地址],[联系电话],[邮政编码],[工作单位],[出生地中文],[出生地英文],[境外地址中文],[境外地址英文],[外籍纳税人编码],[劳动就业证号码],[职业],[境内职务],[境外职务],[是否已入境],[入境时间],[任职期限],[预计在华时间],[预计离境时间],[境内任职单位名称],[境内任职单位地址],[境内任职单位税务登记号],[境内任职单位邮政编码],[境内任职单位联系电话],[境内受聘或签约单位名称],[境内受聘或签约单位地址],[境内受聘或签约单位税务登记号],[境内受聘或签约单位邮政编码],[境内受聘或签约单位联系电话],[境外派遣公司名称中文],[境外派遣公司名称英文],[境外派遣公司地址中文],[境外派遣公司地址英文],[境外支付地],[境内支付地],[是否雇员],[是否董事],[负担方],[预计离境时间是否可预期] FROM [外籍人员信息$]"

            rs.Open(comXs2, conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            count = 1
            Dim fsCount2 As Integer = rs.Fields.Count
            CommonData.chkSht = "外籍员工基础信息"
            ' j restarts so that chkRows counts only rows of this sheet.
            j = 0
            While Not rs.EOF
                If 1 = count Then
                    isOversea = True
                End If
                count = count + 1
                Dim cyz As New ArrayList

                Dim ifBreak2 As Boolean = True
                Dim bk As Boolean = False
                For i1 As Integer = 0 To fsCount2 - 1
                    Dim v As String = ""
                    If Not Convert.IsDBNull(rs.Fields(i1).Value) Then
                        v = rs.Fields(i1).Value

                    End If

                    v = v.Replace(" ", "").Replace("?", "")

                    ' The optional columns in this sheet are 0, 9, 11, 16, 17, 28, 30 and 31 to
                    ' 35; an empty cell in any other column flags the row.
                    If Not bk And "".Equals(v) And Not 0 = i1 And Not 9 = i1 And Not 11 = i1 And _
                        Not 16 = i1 And Not 17 = i1 And Not 28 = i1 And Not 30 = i1 _
                        And Not 31 = i1 And Not 32 = i1 And Not 33 = i1 And Not 34 = i1 _
                        And Not 35 = i1 Then
                        bk = True
                    End If
                    If Not "".Equals(v) Then

                        ifBreak2 = False
                        Select Case i1
                            Case 3
                                If CommonData.cons.TaxCollectionTypes.Contains(v) Then

                                    v = CommonData.cons.TaxCollectionTypes(v)
                                Else
                                    CommonData.errMsg.Add("【外籍人员信息子模板：第[" & count & "]行""证照类型""必须从下拉列表中选择】")
                                    CommonData.hasErr = True

                                End If

                            ' Columns 6 and 40 both use the _htGj table.
                            Case 6
                                If CommonData.cons._htGj.Contains(v) Then

                                    v = CommonData.cons._htGj(v)
                                Else

                                    CommonData.errMsg.Add("【外籍人员信息子模板：第[" & count & "]行""国籍""必须从下拉列表中选择】")
                                    CommonData.hasErr = True
                                End If

                            Case 40
                                If CommonData.cons._htGj.Contains(v) Then

                                    v = CommonData.cons._htGj(v)
                                Else

                                    CommonData.errMsg.Add("【外籍人员信息子模板：第[" & count & "]行""境外支付地""必须从下拉列表中选择】")
                                    CommonData.hasErr = True
                                End If

                            Case 18
                                If CommonData.cons.Summaries.Contains(v) Then

                                    v = CommonData.cons.Summaries(v)
                                Else

                                    CommonData.errMsg.Add("【外籍人员信息子模板：第[" & count & "]行""职业""必须从下拉列表中选择】")
                                    CommonData.hasErr = True
                                End If

                            Case 19
                                If CommonData.cons.Positions.Contains(v) Then

                                    v = CommonData.cons.Positions(v)
                                Else

                                    CommonData.errMsg.Add("【外籍人员信息子模板：第[" & count & "]行""境内职务""必须从下拉列表中选择】")
                                    CommonData.hasErr = True

                                End If

                            Case 21
                                If CommonData.cons._htTF.Contains(v) Then

                                    v = CommonData.cons._htTF(v)
                                Else

                                    CommonData.errMsg.Add("【外籍人员信息子模板：第[" & count & "]行""是否已入境""必须从下拉列表中选择】")
                                    CommonData.hasErr = True

                                End If


                            Case 42
                                If CommonData.cons._htTF.Contains(v) Then

                                    v = CommonData.cons._htTF(v)
                                Else

                                    CommonData.errMsg.Add("【外籍人员信息子模板：第[" & count & "]行""是否雇员""必须从下拉列表中选择】")
                                    CommonData.hasErr = True

                                End If
                            Case 43
                                If CommonData.cons._htTF.Contains(v) Then

                                    v = CommonData.cons._htTF(v)
                                Else

                                    CommonData.errMsg.Add("【外籍人员信息子模板：第[" & count & "]行""是否董事""必须从下拉列表中选择】")
                                    CommonData.hasErr = True

                                End If
                            Case 45
                                If CommonData.cons._htTF.Contains(v) Then

                                    v = CommonData.cons._htTF(v)
                                Else

                                    CommonData.errMsg.Add("【外籍人员信息子模板：第[" & count & "]行""预计离境时间是否可预期""必须从下拉列表中选择】")
                                    CommonData.hasErr = True

                                End If
                            ' Column 44 is the only column checked against _htFDF.
                            Case 44
                                If CommonData.cons._htFDF.Contains(v) Then

                                    v = CommonData.cons._htFDF(v)
                                Else

                                    CommonData.errMsg.Add("【外籍人员信息子模板：第[" & count & "]行""负担方""必须从下拉列表中选择】")
                                    CommonData.hasErr = True

                                End If

                        End Select

                    End If


                    ' For date columns 5, 22 and 25, dateFormat receives the raw field rather than
                    ' v; an empty result means the cell could not be formatted, in which case v
                    ' keeps its text and an error is recorded.
                    If (5 = i1 Or 22 = i1 Or 25 = i1) And Not "".Equals(v) Then
                        Dim tmp As String = CommonData.dateFormat(rs.Fields(i1))
                        If Not "".Equals(tmp) Then
                            v = tmp
                        Else
                            CommonData.errMsg.Add("【外籍人员信息子模板：第[" & count & "]行""出生日期、入境时间、预计离境时间""必须是""2012/12/31""格式的日期】")
                            CommonData.hasErr = True
                        End If

                    End If


                    cyz.Add(v)


                Next

                ' As in the first sheet, an all-empty row ends the loop.
                If ifBreak2 Then

                    Exit While

                End If
                CommonData.chkRows = j + 1
                If bk Then
                    CommonData.errMsg.Add("【外籍人员信息子模板：第[" & count & "]行土黄色列不能为空】")
                    CommonData.hasErr = True
                End If


                ' Only the Chinese name is checked here; the mailing-address, identity-number and
                ' work-unit rules of the first sheet do not apply.
                If Not CommonData.isChCharecter(cyz.Item(1)) Then

                    CommonData.errMsg.Add("【外籍人员信息子模板：第[" & count & "]行人的中文姓名必须是汉字】")
                    CommonData.hasErr = True

                End If

                zjhm = cyz.Item(4)
                If zjhms1.Contains(zjhm) Then

                    CommonData.errMsg.Add("【外籍人员信息子模板：第[" & count & "]行证照号码存在重复】")
                    CommonData.hasErr = True

                Else

                    Dim zj As New Microsoft.VisualBasic.Collection
                    zj.Add(cyz.Item(4), "zjhm")
                    zjhms1.Add(zj, zjhm)

                End If


                ' The key uses columns 1, 3 and 4 of this layout and goes to a collection separate
                ' from the first sheet's, so the same person can be stored once in each.
                Dim key1 As String = cyz.Item(1).ToString() & cyz.Item(3).ToString() & cyz.Item(4).ToString()

                If Not CommonData._statffWs.Contains(key1) Then

                    Dim base As New Microsoft.VisualBasic.Collection
                    base.Add(cyz, "basicInfo")

                    CommonData._statffWs.Add(base, key1)
                    CommonData.zgZjlen = CommonData.zgZjlen + 1
                End If

                j = j + 1



                rs.MoveNext()
            End While


        Catch ex As Exception

            ' The exception text is shown first, followed by a hint chosen from count.
            MsgBox(ex.Message)

            ' count is at most 1 when no row has been read yet, for example when the file cannot
            ' be opened or the first sheet cannot be queried. If the second sheet cannot be opened
            ' after rows of the first were read, count still holds the first sheet's last row
            ' number.
            If count <= 1 Then
                MsgBox("请确认文件是否选择正确，或者模板是不是最新的模板!")
                Return (False)
            Else
                Dim templt As String

                ' isOversea is True only once the second sheet's loop has started a row; otherwise
                ' the first sheet is named.
                If isOversea Then
                    templt = "外籍人员信息"
                Else
                    templt = "非外籍人员信息"

                End If

                ' A Return inside Catch still runs the Finally block, so the recordset and
                ' connection are closed on this path too.
                MsgBox(templt & "子模版：第[" & count & "]行出现其他未知错误，请确认：" & vbCrLf & _
                      "1.该行所有单元格的数据类型是否正确；" & vbCrLf & _
                      "2.目前所使用的模板是否为最新。")
                Return False

            End If


        Finally

            ' Close is called only on open objects, which covers a failure before either was opened.
            If ADODB.ObjectStateEnum.adStateOpen = rs.State Then

                rs.Close()

            End If

            If ADODB.ObjectStateEnum.adStateOpen = conn.State Then

                conn.Close()

            End If

        End Try

        ' This point is reached only when no exception occurred; zgZjlen is 0 when neither sheet
        ' added a new entry, either because both start with an empty row or because every key was
        ' already stored.
        If 0 = CommonData.zgZjlen And 0 = CommonData.zgZjlen Then

            MsgBox("人员信息模板不可以为空")
            Return False

        End If

        ' True here does not mean the rows passed validation; CommonData.hasErr and errMsg carry
        ' that result.
        Return True
    End Function
End Class
