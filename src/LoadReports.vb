' Reads the 扣缴个人所得税报告表 sheet through an ADODB connection from OpenFile.getConnection, cleans each
' row and checks it against staff data already held in CommonData. Lookup lists, staff collections
' and the counts zgZjlen and srZjlen must be filled by earlier loads. Validation failures go into
' CommonData.errMsg and set hasErr instead of stopping the read. Accepted rows are stored under
' each staff entry's "report" collection. The function returns False only when an exception
' escapes, after showing a message box.
Imports ADODB
Public Class LoadReports
	''' <summary>
	''' 填写上一年度职工年终一次性奖金申报表
	''' </summary>
	Public Shared Function loadReports(ByVal path As String)
		' rowcount is the spreadsheet row used in messages. It stays 0 until the query opens, so
		' the Catch can use rowcount <= 1 to tell a wrong file or template from a failure inside a
		' data row.
		Dim rowcount As Integer = 0
		Dim cnst As Connection = OpenFile.getConnection(path, True)
		Dim rs As New Recordset
		Try
			Dim zjhm As String = ""
			' bgZjlen counts distinct certificate numbers and is reset here. bgZjhm and bgZjlens
			' are not reset in this method.
			CommonData.bgZjlen = 0
			rs.Open("SELECT " & _
					"[姓名],[证照类型],[证照号码],[国籍],[所得项目],[项目明细],[所得期间起],[所得期间止]," & _
					"[收入额],[免税收入额],[允许扣除的税费],[准予扣除的捐赠额],[法定费用扣除标准]," & _
					"[应纳税所得额],[税率],[速算扣除数],[应扣缴税额],[批准减免税额],[实际扣缴税额],[备注]" & _
					" FROM [扣缴个人所得税报告表$]", cnst, CursorTypeEnum.adOpenStatic)
			' Row 1 is the header, so the first data row is reported as row 2.
			rowcount = 1
			Dim flcount As Integer = rs.Fields.Count
			CommonData.chkSht = "扣缴个人所得税报告表"
			While Not rs.EOF
				rowcount += 1
				Dim tmp As New ArrayList
				Dim isKong As Boolean = True
				Dim hasWrongKong As Boolean = False
				Dim tmp_ssxm As String = ""
				Dim tmp_ssxm_mx As String = ""
				' Field positions follow the SELECT: 0 name, 1 certificate type, 2 certificate
				' number, 3 nationality, 4 item, 5 detail, 6-7 period start and end, 8-18 amounts,
				' 19 remarks.
				For i As Integer = 0 To flcount - 1
					Dim tmp_val As String = ""
					If Not Convert.IsDBNull(rs.Fields(i).Value) Then
						tmp_val = CStr(rs.Fields(i).Value)
					End If
					' When CommonData.dateFormat returns an empty string, the date could not be
					' formatted. The raw text is kept and an error is recorded.
					If (i = 6 Or i = 7) And Not "".Equals(tmp_val) Then
						Dim tmp_date As String = CommonData.dateFormat(rs.Fields(i))
						If Not "".Equals(tmp_date) Then
							tmp_val = tmp_date
						Else
							CommonData.errMsg.Add("【扣缴个人所得税报告表：第[" & rowcount & "]行""所得期间起、所得期间止""必须是""2012/12/31""格式的日期】")
							CommonData.hasErr = True
						End If
					End If
					' Spaces, question marks and commas are removed, so "1,200.50" becomes
					' "1200.50" before it is parsed as a number.
					tmp_val = tmp_val.Replace(" ", "").Replace("?", "").Replace(",", "")
					'只要收入额以前不能有空列
					If Not hasWrongKong And "".Equals(tmp_val) And i < 8 Then
						hasWrongKong = True
					End If

					' isKong stays True only when every one of columns 0-7 is blank, and such a
					' row ends the read.
					If i < 8 And Not "".Equals(tmp_val) Then
						isKong = False
					End If
					' Drop-down columns are replaced by their mapped codes. A value with no match
					' stays as typed and raises an error, and column 2 passes through unchanged.
					If i >= 1 And i <= 5 And Not "".Equals(tmp_val) Then
						Select Case i
							Case 1
								If CommonData.cons.TaxCollectionTypes.Contains(tmp_val) Then
									tmp_val = CStr(CommonData.cons.TaxCollectionTypes(tmp_val))
								Else
									CommonData.errMsg.Add("【扣缴个人所得税报告表：第[" & rowcount & "]行""证照类型""必须从下拉列表中选择】")
									CommonData.hasErr = True
								End If
							Case 3
								If CommonData.cons._htGj.Contains(tmp_val) Then
									tmp_val = CStr(CommonData.cons._htGj(tmp_val))
								Else
									CommonData.errMsg.Add("【扣缴个人所得税报告表：第[" & rowcount & "]行""国籍""必须从下拉列表中选择】")
									CommonData.hasErr = True
								End If
							Case 4
								tmp_ssxm = tmp_val
								If CommonData.cons.DeclarationItems.Contains(tmp_val) Then
									tmp_val = CStr(CommonData.cons.DeclarationItems(tmp_val))
								Else
									CommonData.errMsg.Add("【扣缴个人所得税报告表：第[" & rowcount & "]行""所得项目""必须从下拉列表中选择】")
									CommonData.hasErr = True
								End If
							' The detail lookup key is "detail-item" built from the raw item text
							' saved in case 4, so the same detail can map differently under
							' different items.
							Case 5
								tmp_ssxm_mx = tmp_val
								If CommonData.cons.DeclarationItemDetails.Contains(String.Concat(tmp_val, "-", tmp_ssxm)) Then
									tmp_val = CStr(CommonData.cons.DeclarationItemDetails(String.Concat(tmp_val, "-", tmp_ssxm)))
								Else
									CommonData.errMsg.Add("【扣缴个人所得税报告表：第[" & rowcount & "]行""项目明细""必须从下拉列表中选择】")
									CommonData.hasErr = True
								End If
						End Select
					End If
					' Columns 8-18 are parsed with Val and rounded to two places away from zero.
					' For example, "12.345" becomes 12.35, and non-numeric text becomes 0.
					If i > 7 And i < 19 Then
						tmp_val = CStr(Math.Round(Val(tmp_val), 2, MidpointRounding.AwayFromZero))
						If (CDbl(tmp_val) < 0) Then
							CommonData.errMsg.Add("【扣缴个人所得税报告表：第[" & rowcount & "]行各申报额度均不能为负】")
							CommonData.hasErr = True
						End If
					End If
					tmp.Add(tmp_val)
				Next
				If isKong Then
					' The loop exits without MoveNext, so rows after the first blank row are never
					' read.
					Exit While
				Else
					CommonData.chkRows = rowcount
					If hasWrongKong Then
						CommonData.errMsg.Add("【扣缴个人所得税报告表：第[" & rowcount & "]行除[备注]列以外其它列都不能为空】")
						CommonData.hasErr = True
					End If
					CommonData.bgZjlens += 1
					Dim _uniquestr As String = ""
					Dim staff As New Collection 'key为合成唯一键（姓名+证件号码），value为每行内容
					' The staff key joins the name, the mapped certificate type and the
					' certificate number.
					_uniquestr = CStr(tmp(0) & tmp(1) & tmp(2))
					If CommonData._staffs.Contains(_uniquestr) Then staff = CommonData._staffs(_uniquestr)
					' For a nationality code other than "156", a match in _staffs is an error.
					' Otherwise the entry is taken from _statffWs, and its basicInfo element 6
					' must equal the nationality.
					If Not "156".Equals(tmp(3)) Then
						If staff.Count > 0 Then
							CommonData.errMsg.Add("【扣缴个人所得税报告表：第[" & rowcount & "]行非外籍人员国籍列必须为中华人民共和国】")
							CommonData.hasErr = True
						Else
							If CommonData._statffWs.Contains(_uniquestr) Then staff = CommonData._statffWs(_uniquestr)
							If staff.Count > 0 And staff.Contains("basicInfo") Then
								If Not tmp(3).Equals(staff("basicInfo")(6)) Then
									CommonData.errMsg.Add("【扣缴个人所得税报告表：第[" & rowcount & "]行外籍人员国籍列必须与职工基础信息模版中外籍人员信息子模板的国籍一致】")
									CommonData.hasErr = True
								End If
							End If
						End If
					End If

					' An empty staff means the key was found in neither collection. The checks
					' below still run against that empty collection.
					If staff.Count <= 0 Then
						CommonData.errMsg.Add("【扣缴个人所得税报告表：第[" & rowcount & "]行，证照号码为" & tmp(2) & "，姓名为" & tmp(0) & "的人员，" & vbNewLine & "姓名、证照类型、证照号码列必须与员工信息模板和个人所得税收入明细模板对应列一致】")
						CommonData.hasErr = True
					End If
					If staff.Contains("income") Then
						If Not staff("income").Contains(tmp(5)) Then
							CommonData.errMsg.Add("【扣缴个人所得税报告表：第[" & rowcount & "]行，证照号码为" & tmp(2) & "，姓名为" & tmp(0) & "的人员所得项目必须与个人所得税收入明细模板对应列一致】")
							CommonData.hasErr = True
						End If
					End If

					If tmp(6) <> CommonData.SSSQ_Q Or tmp(7) <> CommonData.SSSQ_Z Then
						CommonData.errMsg.Add("【扣缴个人所得税报告表：第[" & rowcount & "]行所属时期必须与界面提示的所属时期一致】")
						CommonData.hasErr = True
					End If
					Dim tmp_key As Object = tmp(5) & "-" & tmp(4)
					' Each amount is compared with getJe for the same detail code. Any difference
					' above LoadIncomes.dbl_diff adds one combined error for the row.
					If Math.Abs(Math.Round(Val(tmp(8)), 2, MidpointRounding.AwayFromZero) - CommonData.getJe(staff, CStr(tmp(5)), "SRE")) > LoadIncomes.dbl_diff Or _
					Math.Abs(Math.Round(Val(tmp(9)), 2, MidpointRounding.AwayFromZero) - CommonData.getJe(staff, CStr(tmp(5)), "MSSRE")) > LoadIncomes.dbl_diff Or _
					Math.Abs(Math.Round(Val(tmp(10)), 2, MidpointRounding.AwayFromZero) - CommonData.getJe(staff, CStr(tmp(5)), "YXKCSF")) > LoadIncomes.dbl_diff Or _
					Math.Abs(Math.Round(Val(tmp(11)), 2, MidpointRounding.AwayFromZero) - CommonData.getJe(staff, CStr(tmp(5)), "ZYKCJZE")) > LoadIncomes.dbl_diff Or _
					Math.Abs(Math.Round(Val(tmp(12)), 2, MidpointRounding.AwayFromZero) - CommonData.getJe(staff, CStr(tmp(5)), "FYKCBZ")) > LoadIncomes.dbl_diff Or _
					Math.Abs(Math.Round(Val(tmp(13)), 2, MidpointRounding.AwayFromZero) - CommonData.getJe(staff, CStr(tmp(5)), "YNSSDE")) > LoadIncomes.dbl_diff Or _
					Math.Abs(Math.Round(Val(tmp(14)), 2, MidpointRounding.AwayFromZero) - CommonData.getJe(staff, CStr(tmp(5)), "SL")) > LoadIncomes.dbl_diff Or _
					Math.Abs(Math.Round(Val(tmp(15)), 2, MidpointRounding.AwayFromZero) - CommonData.getJe(staff, CStr(tmp(5)), "SSKCS")) > LoadIncomes.dbl_diff Or _
					Math.Abs(Math.Round(Val(tmp(16)), 2, MidpointRounding.AwayFromZero) - CommonData.getJe(staff, CStr(tmp(5)), "YKJSE")) > LoadIncomes.dbl_diff Or _
					Math.Abs(Math.Round(Val(tmp(18)), 2, MidpointRounding.AwayFromZero) - CommonData.getJe(staff, CStr(tmp(5)), "SJKJSE")) > LoadIncomes.dbl_diff Or _
					Math.Abs(Math.Round(Val(tmp(17)), 2, MidpointRounding.AwayFromZero) - CommonData.getJe(staff, CStr(tmp(5)), "PZJMSE")) > LoadIncomes.dbl_diff Then
						CommonData.errMsg.Add("【扣缴个人所得税报告表：第[" & rowcount & "]行，证照号码为" & tmp(2) & "，姓名为" & tmp(0) & "的人员的如下列：" & vbNewLine & _
											  "  收入额、免税收入额、允许扣除税费、准予扣除的捐赠额、法定费用扣除标准、应纳税所得额、税率、速算扣除数、应扣缴税额、批准减免税额、已扣缴税额  中有一项或多项与收入明细表对应项数据不一致】")
						CommonData.hasErr = True
					End If
					' On a person's first row, the report collection is created and attached to
					' staff. When staff matched nothing, it is attached to a new collection that
					' is then discarded.
					Dim staffc As New Collection 'key为所得项目+'-'+所得项目明细，value为圆规内容
					If staff.Contains("report") Then staffc = staff("report")
					If 0 < staffc.Count Then
						' A repeated detail-item key for the same person is reported, and that row
						' is not stored.
						If staffc.Contains(tmp_key) Then
							CommonData.errMsg.Add("【扣缴个人所得税报告表模板第[" & rowcount & "]行，证照号码为" & tmp(2) & "，姓名为" & tmp(0) + "人员" & tmp_ssxm & "的所得项目的" & tmp_ssxm_mx & "的项目明细存在重复】")
							CommonData.hasErr = True
						Else
							staffc.Add(tmp, tmp_key)
						End If
					Else
						staffc.Add(tmp, tmp_key)
						staff.Add(staffc, "report")
					End If
					staffc = Nothing
					zjhm = CStr(tmp(2))
					' bgZjhm acts as a set of certificate numbers, so bgZjlen counts each person
					' once while bgZjlens counts every non-blank row.
					If Not CommonData.bgZjhm.Contains(zjhm) Then
						CommonData.bgZjhm.Add(zjhm, zjhm)
						CommonData.bgZjlen += 1
					End If
					rs.MoveNext()
				End If
			End While
			'职工数
			If CommonData.bgZjlen <> CommonData.zgZjlen Then
				CommonData.errMsg.Add("【扣缴个人所得税报告表填写不完全，职工基础信息模版中列出的每个职工必须在扣缴个人所得税报告表中存在相关数据】")
				CommonData.hasErr = True
			End If

			' The row count must equal the income-detail row count from CommonData.srZjlen.
			If CommonData.bgZjlens <> CommonData.srZjlen Then
				CommonData.errMsg.Add("【扣缴个人所得税报告表填写不完全，职工收入明细模版中列出的每个职工的数据必须在扣缴个人所得税报告表中存在相关数据】")
				CommonData.hasErr = True
			End If
		Catch ex As Exception
			' With rowcount at 0 or 1, the failure happened before any data row was read.
			If rowcount <= 1 Then
				MsgBox("请确认文件是否选择正确并且目前所使用的模板是否为最新!")
				Return False
			Else
				MsgBox("扣缴个人所得税报告表模版：第[" & rowcount & "]行出现其他未知错误，请确认：" & vbNewLine & "1.该行所有单元格的数据类型是否正确；" & vbNewLine & "2.目前所使用的模板是否为最新。")
				Return False
			End If
		Finally
			' Only open objects are closed.
			If rs.State = ObjectStateEnum.adStateOpen Then rs.Close()
			If cnst.State = ObjectStateEnum.adStateOpen Then cnst.Close()
		End Try
		Return True
	End Function
End Class
