''' <summary>
''' Turns three worksheets of a business-tax workbook into row lists for upload, while checking each
''' row's codes, numbers and column arithmetic. Each Build method reads one sheet through the shared
''' connection and groups rows into sections. Each section is an ArrayList holding a section code
''' and then a Collection of row ArrayLists, keyed by sheet row number or by f1/f2 for total rows.
''' The section is appended to QY_data.cwbb, and problems are appended to QY_data.errmsg instead of
''' being thrown. The required order is openConn, then Init, then getAll (or the Build methods),
''' then closeConn. The two builders with totals then rework their own sections already in
''' QY_data.cwbb through getZJ and getJZY_ZJ.
''' </summary>
Public Class BusinessTaxReportLoader

    ''' <summary>
    ''' Set by openConn and read by every Build method, so it must be opened before any of them
    ''' runs.
    ''' </summary>
    Private Shared cn As ADODB.Connection
    Private Shared oRst As ADODB.Recordset
    Private Shared lArray As Array
    ''' <summary>
    ''' Name of the sheet currently being read; changeStr and equalRlt prefix their error messages
    ''' with it, so each builder sets it before touching rows.
    ''' </summary>
    Private Shared shtName As String

    Private Shared dblDiff = 0.01

    ''' <summary>
    ''' Section label to section code; yysList holds the same labels so a cell can be tested for
    ''' being a section start before it is used as a key here.
    ''' </summary>
    Private Shared yysT As Object = New Collection
    Private Shared jzyT As Object = New Collection
    Private Shared yysList As Object = New ArrayList
    Private Shared jzyList As Object = New ArrayList


    ''' <summary>
    ''' In every lookup below, Add stores the code as the item and the display text as the key, so
    ''' indexing by the text found in a sheet cell yields the code.
    ''' </summary>
    Public Shared BusinessTaxCodes As Object = New Collection
    Public Shared DeductionItems As Object = New Collection
    Public Shared TaxableItemNames As Object = New Collection
    Public Shared ConstructionTaxableItems As Object = New Collection

    ''' <summary>
    ''' Must precede every Build method, which all read through cn.
    ''' </summary>
    Public Shared Sub openConn(ByVal filePath As String)
        cn = OpenFile.getConnection(filePath, True)
    End Sub

    ''' <summary>
    ''' Fills the lookups once per session; calling it again without closeConn repeats keys, and
    ''' Collection.Add throws on a duplicate key.
    ''' </summary>
    Public Shared Sub Init()
        ' For example, yysT("本地发生应税行为申报事项") returns "BD", the code getZJ later searches for.
        yysT.Add("BD", "本地发生应税行为申报事项")
        yysT.Add("BD_DKDJ", "本地代扣代缴项目")
        yysT.Add("YD", "异地发生应税行为申报事项")
        yysT.Add("YD_DKDJ", "异地代扣代缴项目")

        yysList.Add("本地发生应税行为申报事项")
        yysList.Add("本地代扣代缴项目")
        yysList.Add("异地发生应税行为申报事项")
        yysList.Add("异地代扣代缴项目")

        jzyT.Add("SB_YDTGJZYLWYYSJNQK_YD", "非代扣代缴项目")
        jzyT.Add("SB_YDTGJZYLWYYSJNQK_YDDKDJ", "代扣代缴项目")

        jzyList.Add("非代扣代缴项目")
        jzyList.Add("代扣代缴项目")


        ' Only these three names are accepted as the taxable item on the deduction sheet;
        ' checkZSPM turns "旅游业" into "0704".
        TaxableItemNames.Add("0701", "代理业")
        TaxableItemNames.Add("0704", "旅游业")
        TaxableItemNames.Add("0709", "广告业")

        '应税项目
        BusinessTaxCodes.Add("0101", "0101 铁路运输客运")
        BusinessTaxCodes.Add("0102", "0102 铁路运输货运")
        BusinessTaxCodes.Add("0103", "0103 水上运输客运")
        BusinessTaxCodes.Add("0104", "0104 水上运输货运")
        BusinessTaxCodes.Add("0105", "0105 航空运输客运")
        BusinessTaxCodes.Add("0106", "0106 航空运输货运")
        BusinessTaxCodes.Add("0107", "0107 管道运输")
        BusinessTaxCodes.Add("0108", "0108 道路运输客运")
        BusinessTaxCodes.Add("0109", "0109 道路运输货运")
        BusinessTaxCodes.Add("0110", "0110 装卸搬运")
        BusinessTaxCodes.Add("0111", "0111 公共交通")
        BusinessTaxCodes.Add("0112", "0112 其他运输")
        BusinessTaxCodes.Add("0201", "0201 建筑")
        BusinessTaxCodes.Add("0202", "0202 安装")
        BusinessTaxCodes.Add("0203", "0203 修缮")
        BusinessTaxCodes.Add("0204", "0204 装饰")
        BusinessTaxCodes.Add("0205", "0205 自建行为")
        BusinessTaxCodes.Add("0290", "0290 其他工程作业")
        BusinessTaxCodes.Add("0301", "0301 一般贷款")
        BusinessTaxCodes.Add("0302", "0302 外汇转贷")
        BusinessTaxCodes.Add("0303", "0303 融资租赁")
        BusinessTaxCodes.Add("0304", "0304 买卖股票")
        BusinessTaxCodes.Add("0305", "0305 买卖债券")
        BusinessTaxCodes.Add("0306", "0306 买卖外汇")
        BusinessTaxCodes.Add("0307", "0307 买卖其他金融商品")
        BusinessTaxCodes.Add("0308", "0308 金融经纪业务和其他金融业务")
        BusinessTaxCodes.Add("0309", "0309 保险业务")
        BusinessTaxCodes.Add("0310", "0310 储金业务")
        BusinessTaxCodes.Add("0311", "0311 交强险业务")
        BusinessTaxCodes.Add("0390", "0390 其他金融保险业务")
        BusinessTaxCodes.Add("0401", "0401 邮政")
        BusinessTaxCodes.Add("0402", "0402 电信")
        BusinessTaxCodes.Add("0501", "0501 文化业")
        BusinessTaxCodes.Add("0502", "0502 体育业")
        BusinessTaxCodes.Add("0601", "0601 歌舞厅（包括夜总会、练歌房、恋歌房）")
        BusinessTaxCodes.Add("0602", "0602 音乐茶座（包括酒吧）")
        BusinessTaxCodes.Add("0603", "0603 高尔夫球")
        BusinessTaxCodes.Add("0604", "0604 游艺")
        BusinessTaxCodes.Add("0605", "0605 网吧")
        BusinessTaxCodes.Add("0606", "0606 台球")
        BusinessTaxCodes.Add("0607", "0607 保龄球")
        BusinessTaxCodes.Add("0690", "0690 其他娱乐")
        BusinessTaxCodes.Add("0701", "0701 代理")
        BusinessTaxCodes.Add("0702", "0702 住宿业")
        BusinessTaxCodes.Add("0703", "0703 餐饮")
        BusinessTaxCodes.Add("0704", "0704 旅游")
        BusinessTaxCodes.Add("0705", "0705 仓储业")
        BusinessTaxCodes.Add("0706", "0706 个人住房出租")
        BusinessTaxCodes.Add("0707", "0707 其他房屋出租")
        BusinessTaxCodes.Add("0708", "0708 其他租赁")
        BusinessTaxCodes.Add("0709", "0709 广告")
        BusinessTaxCodes.Add("0790", "0790 其他服务业")
        BusinessTaxCodes.Add("0801", "0801 转让土地使用权")
        BusinessTaxCodes.Add("0802", "0802 转让商标权")
        BusinessTaxCodes.Add("0803", "0803 转让专利权")
        BusinessTaxCodes.Add("0804", "0804 转让非专利技术")
        BusinessTaxCodes.Add("0805", "0805 转让著作权")
        BusinessTaxCodes.Add("0806", "0806 转让商誉")
        BusinessTaxCodes.Add("0807", "0807 转让自然资源使用权")
        BusinessTaxCodes.Add("0901", "0901 销售商品房")
        BusinessTaxCodes.Add("0902", "0902 销售存量房")
        BusinessTaxCodes.Add("0903", "0903 销售其他建筑物或构筑物")
        BusinessTaxCodes.Add("0904", "0904 销售其他土地附着物")
        BusinessTaxCodes.Add("9900", "9900 税款滞纳金、罚款收入")
        BusinessTaxCodes.Add("0711", "0711 个人出租非住房")
        BusinessTaxCodes.Add("0712", "0712 单位出租住房")
        BusinessTaxCodes.Add("0713", "0713 单位出租非住房")

        ' Looked up by name, so a cell reading "运费" becomes "104" in checkJCXM.
        DeductionItems.ADD("401", "代旅游者支付的房费")
        DeductionItems.ADD("402", "代旅游者支付的餐费")
        DeductionItems.ADD("403", "代旅游者支付的交通费用")
        DeductionItems.ADD("404", "代旅游者支付的门票")
        DeductionItems.ADD("405", "支付给其他接团旅游企业的旅游费")
        DeductionItems.ADD("801", "支付给广告发布者的广告发布费")
        DeductionItems.ADD("802", "支付给其他广告公司费用")
        DeductionItems.ADD("101", "代用工单位支付给劳动力的工资")
        DeductionItems.ADD("102", "代用工单位为劳动力支付的社会保险")
        DeductionItems.ADD("103", "代用工单位为劳动力支付的住房公积金")
        DeductionItems.ADD("104", "运费")
        DeductionItems.ADD("105", "短途运费")
        DeductionItems.ADD("106", "代结算运费")
        DeductionItems.ADD("107", "铁路杂费")
        DeductionItems.ADD("108", "铁路延伸服务费")
        DeductionItems.ADD("109", "装卸费")
        DeductionItems.ADD("110", "代购装载加固材料费")
        DeductionItems.ADD("111", "货物押运费")
        DeductionItems.ADD("112", "进港费")
        DeductionItems.ADD("113", "港口建设费")
        DeductionItems.ADD("114", "航道建设基金")
        DeductionItems.ADD("115", "港务费")
        DeductionItems.ADD("116", "引水费")
        DeductionItems.ADD("117", "拖轮费")
        DeductionItems.ADD("118", "移泊费")
        DeductionItems.ADD("119", "停泊费")
        DeductionItems.ADD("120", "解系缆费")
        DeductionItems.ADD("121", "仓储费")
        DeductionItems.ADD("122", "堆存费")
        DeductionItems.ADD("123", "商品检验费")
        DeductionItems.ADD("124", "卫生检验检疫费")
        DeductionItems.ADD("125", "动植物检验检疫费")
        DeductionItems.ADD("126", "理货费")
        DeductionItems.ADD("127", "货物保险费")
        DeductionItems.ADD("128", "关税")
        DeductionItems.ADD("129", "增值税")
        DeductionItems.ADD("130", "消费税")
        DeductionItems.ADD("131", "吨税")
        DeductionItems.ADD("132", "监管费")
        DeductionItems.ADD("133", "口岸管理费")
        DeductionItems.ADD("134", "价格调节基金")
        DeductionItems.ADD("135", "治安防范费")
        DeductionItems.ADD("136", "租用铲车费")
        DeductionItems.ADD("137", "租用起重机费")
        DeductionItems.ADD("138", "代业主支付的水、电、燃气费")
        DeductionItems.ADD("139", "代承租者支付的水、电、燃气、房屋租金")
        DeductionItems.ADD("140", "代业主支付的住房专项维修基金")
        DeductionItems.ADD("141", "支付给第三方的价款")


        ' The construction codes again, but keyed by the bare name (for example "安装" gives
        ' "0202"), which is what the out-of-area construction sheet holds.
        ConstructionTaxableItems.ADD("0201", "建筑")
        ConstructionTaxableItems.ADD("0202", "安装")
        ConstructionTaxableItems.ADD("0203", "修缮")
        ConstructionTaxableItems.ADD("0204", "装饰")
        ConstructionTaxableItems.ADD("0205", "自建行为")
        ConstructionTaxableItems.ADD("0290", "其他工程作业")

    End Sub

    ''' <summary>
    ''' Runs the three sheet builders in sequence; each appends its sections to QY_data.cwbb
    ''' independently of the others.
    ''' </summary>
    Public Shared Sub getAll()
        BuildBusinessTaxReturn()
        BuildServiceDeductionDetail()
        BuildOutOfAreaConstructionReport()
    End Sub

    ''' <summary>
    ''' Reads the business tax sheet into sections BD, BD_DKDJ, YD and YD_DKDJ, checks each detail
    ''' row's formulas, and finishes by building the combined totals in getZJ.
    ''' </summary>
    Public Shared Sub BuildBusinessTaxReturn()
        Dim cwbb As New ArrayList
        Dim i As Integer
        Dim f_i As Integer
        Dim j As Short = 0
        Dim flag As Boolean = True
        Dim oRst As ADODB.Recordset
        shtName = "营业税"
        oRst = QY_common.getSheetData(cn, shtName)

        ' i tracks the spreadsheet row number, counting the first record as row 2; records before
        ' row 8 are header rows and are skipped.
        i = 2
        f_i = 0
        Dim rlt As ArrayList
        Dim zj As New Collection
        Dim key As String          ' 小计
        ' A first-column cell reading "结束" ends the sheet before EOF.
        While (Not (oRst.EOF() OrElse "结束".Equals(oRst.Fields(0).Value.ToString())))
            If (i >= 8) Then
                rlt = New ArrayList

                ' A section label in column 0 starts a new section. The previous one is pushed to
                ' QY_data.cwbb only if this is not row 8, because at row 8 cwbb is still the empty
                ' starting list.
                If (yysList.contains(oRst.Fields(f_i).Value)) Then
                    If (i <> 8) Then
                        cwbb.Add(zj)
                        QY_data.cwbb.add(cwbb)
                    End If

                    cwbb = New ArrayList
                    cwbb.Add(yysT(oRst.Fields(f_i).Value))
                    zj = New Collection

                End If

                ' 合计 rows get key f1 and 总计 rows key f2, and both are recomputed from the
                ' section's rows rather than read from the sheet.
                If (("总计".Equals(oRst.Fields(f_i).Value)) Or ("合计".Equals(oRst.Fields(f_i + 1).Value))) Then ' 重新求
                    ' 总计行
                    flag = True
                    If ("合计".Equals(oRst.Fields(f_i + 1).Value)) Then
                        key = "f1"
                    Else
                        key = "f2"
                    End If

                    rlt.Add(key)
                    rlt.Add("0")
                    rlt.Add("0")

                    ' Each of positions 3 to 23 is summed over every row already in zj. For
                    ' example, two rows holding 100 and 50 at position 3 give "150" there.
                    Dim sum As Double = 0
                    Dim iSum As Integer = 3
                    While iSum < 24     ' 的数值开始的列号
                        For Each vvt As ArrayList In zj
                            sum = sum + Val(vvt(iSum))
                        Next

                        rlt.Add(CStr(sum))
                        sum = 0
                        iSum = iSum + 1
                    End While

                Else  '' 不是总计行

                    ' 办不办事行
                    If (IsDBNull(oRst.Fields(1).Value) And (flag = False)) Then ' false
                        i = i + 1
                        oRst.MoveNext()
                        Continue While
                    End If

                    ' Detail rows are keyed by their sheet row number, so that number appears in
                    ' messages and stays unique within the section.
                    key = i
                    rlt.Add(key)
                    rlt.Add("0")
                    flag = False

                    ' j counts rows that carry a tax item code; if it stays zero, the whole return
                    ' is rejected after the loop.
                    If (IsDBNull(oRst.Fields(1).Value)) Then
                        rlt.Add("")
                    Else
                        j = j + 1
                        rlt.Add(checkYYS_PMDM(oRst.Fields(1).Value.ToString(), i))
                    End If
                    ' Fields 2 to 22 land at positions 3 to 23, so position k holds field k-1; the
                    ' equations below refer to these positions.
                    For kk As Integer = 2 To 22
                        rlt.Add(changeStr(oRst.Fields(kk).Value))
                    Next

                    ' QY_common.calc returning True means the row breaks the equation, and only an
                    ' error message is recorded; the row is still kept.
                    equalRlt(rlt, "4=5+6+7+8", i)
                    equalRlt(rlt, "9=3-4", i)
                    equalRlt(rlt, "12=13+14", i)

                    ' Checked directly with a 0.01 tolerance. For example, positions 9=1000,
                    ' 10=200 and 11=0.05 expect 40 at position 13, so 40.005 passes and 40.02 is
                    ' reported.
                    equalRlt(Val(rlt(13)), (Val(rlt(9)) - Val(rlt(10))) * Val(rlt(11)), i, 13)
                    equalRlt(Val(rlt(14)), Val(rlt(10)) * Val(rlt(11)), i, 14)
                    equalRlt(rlt, "17=18+19+20", i)
                    equalRlt(rlt, "21=22+23", i)
                    equalRlt(rlt, "22=13-18-19-16", i)
                    equalRlt(rlt, "23=15-20", i)

                End If
                ' Keys must be unique in a section; a second 合计 row there would repeat f1 and make
                ' Collection.Add throw.
                zj.Add(rlt, key)
            End If
            i = i + 1
            oRst.MoveNext()
        End While
        oRst.Close()
        ' Returning here skips the last section and getZJ, so nothing from an all-empty sheet
        ' reaches QY_data.cwbb.
        If (0 = j) Then
            QY_data.errmsg.add("营业税申报表不可以为空")
            Return
        End If

        cwbb.Add(zj)
        QY_data.cwbb.add(cwbb)
        getZJ()

    End Sub


    ' 检查应税项目代码
    Public Shared Function checkYYS_PMDM(ByVal str As String, ByVal i As Integer) As String
        ' Maps the cell text, such as "0101 铁路运输客运", to its code; unknown text is reported with
        ' the row and yields "".
        If (BusinessTaxCodes.contains(str)) Then
            Return BusinessTaxCodes(str)
        End If
        QY_data.errmsg.add("营业税申报表: " & i & "行: 税目不存在")
        Return ""
    End Function

    ' 服务业营业税减除项目金额明细申报表, 申报代码, 申报名称, 减除项目代码, 减除项目金额
    Public Shared Sub BuildServiceDeductionDetail()
        ' Builds one section, SB_FWYYYSJCXMJEMX, whose rows are {sequence, taxable item code,
        ' deduction code, amount}, taken from every row from 3 on that has a deduction item.
        Dim cwbb As New ArrayList
        Dim i As Integer
        Dim f_i As Integer
        Dim ii As String
        Dim flag As Boolean
        Dim ar As String()
        Dim oRst As ADODB.Recordset

        shtName = "服务业营业税减除项目"

        cwbb.Add("SB_FWYYYSJCXMJEMX")
        oRst = QY_common.getSheetData(cn, shtName)

        i = 2
        f_i = 0
        Dim rlt As Collection = New Collection
        flag = True
        While (Not (oRst.EOF()))
            ' Rows with an empty deduction item (column 2) are skipped wherever they occur; the
            ' loop runs to EOF with no end marker.
            If (i >= 3 And Not (IsDBNull(oRst.Fields(2).Value))) Then
                If (flag = True) Then
                    rlt.Clear()
                    flag = False
                End If
                ' The sequence is derived from the row number, so sheet row 3 becomes "1" and
                ' skipped rows leave gaps.
                ii = i - 2
                ar = New String() {ii, checkZSPM(oRst.Fields(f_i + 1).Value.ToString(), i), checkJCXM(oRst.Fields(f_i + 2).Value.ToString(), i), changeStr(oRst.Fields(f_i + 3).Value)}
                rlt.Add(ar, ii)
            End If
            i = i + 1
            oRst.MoveNext()
        End While
        oRst.Close()
        ' 判断是否为空
        If (0 = rlt.Count) Then
            Return
        End If
        ' Reached only when at least one row was read, so an empty sheet adds no section at all.
        cwbb.Add(rlt)
        QY_data.cwbb.add(cwbb)
    End Sub

    ' 检查减除项目代码
    Public Shared Function checkJCXM(ByVal str As String, ByVal i As Integer) As String
        ' Unknown deduction names are reported with the row and become "".
        If (DeductionItems.contains(str)) Then
            Return DeductionItems(str)
        End If
        QY_data.errmsg.add("服务业营业税减除项目金额明细申报表: " & i & "行: 减除项目不存在")
        Return ""
    End Function

    ' 检查征收品目代码
    Public Shared Function checkZSPM(ByVal str As String, ByVal i As Integer) As String
        ' Only 代理业, 旅游业 and 广告业 pass; any other name is reported and becomes "".
        If (TaxableItemNames.contains(str)) Then
            Return TaxableItemNames(str)
        End If
        QY_data.errmsg.add("服务业营业税减除项目金额明细申报表: " & i & "行: 应税项目不存在")
        Return ""
    End Function

    ' 异地提供建筑业劳务营业税
    Public Shared Sub BuildOutOfAreaConstructionReport()
        ' Reads the out-of-area construction sheet into a non-withholding and a withholding
        ' section, checks month columns, and then hands the sections to getJZY_ZJ to merge.
        Dim cwbb As New ArrayList
        Dim i As Integer
        Dim f_i As Integer
        Dim key As String          ' 小计
        Dim flag As Boolean
        Dim flag2 As Boolean
        Dim oRst As ADODB.Recordset

        Dim ar As ArrayList

        shtName = "异地提供建筑业劳务营业税"

        oRst = QY_common.getSheetData(cn, shtName)
        ' Data starts at sheet row 6, counting the first record as row 2.
        i = 2
        f_i = 0

        Dim zj As New Collection

        ' flag is never reset, so only the sheet's first 合计 row gets f1 and later ones get f2.
        ' This keeps the keys of the two sections' totals apart when getJZY_ZJ merges them into
        ' one Collection.
        flag = False
        flag2 = True
        Dim isHave As Boolean = False
        Dim rd As Object = Nothing
        Dim jzy_type As String

        While (Not (oRst.EOF()))

            ' Unlike the business tax sheet, "结束" only suppresses that row and the loop still runs
            ' to EOF.
            If (i >= 6 And Not ("结束".Equals(oRst.Fields(0).Value))) Then

                ' An empty cell gives "" here, because DBNull converts to an empty string.
                jzy_type = oRst.Fields(1).Value.ToString()

                ar = New ArrayList

                ' Starting a new section keeps the finished one in rd instead of adding it at
                ' once; both are added together after the loop only if the sheet had content.
                If (jzyList.contains(oRst.Fields(f_i).Value)) Then
                    If (i <> 6) Then
                        cwbb.Add(zj)
                        rd = cwbb
                    End If
                    flag2 = True
                    cwbb = New ArrayList
                    cwbb.Add(jzyT(oRst.Fields(f_i).Value))
                    zj = New Collection

                End If
                If ("合计".Equals(oRst.Fields(f_i + 1).Value)) Then

                    If (flag = True) Then
                        key = "f2"
                    Else
                        key = "f1"
                        flag = True
                    End If
                    ' A 合计 row with no rows before it in its section is dropped rather than stored
                    ' as a zero total.
                    If (0 = zj.Count) Then
                        i = i + 1
                        oRst.MoveNext()
                        Continue While
                    End If
                    ar.Add(key)

                    Dim sum As Double = 0
                    ' Totals cover only columns 2, 4, 9 and 13; since rows store field k at
                    ' position k, these positions match the sheet columns.
                    For Each kt As Integer In New Integer() {2, 4, 9, 13}
                        For Each vvt As ArrayList In zj
                            sum = sum + Val(vvt(kt))
                        Next
                        ar.Add(CStr(sum))
                        sum = 0
                    Next
                Else
                    ' flag2 lets the first detail row of each section through even without a code;
                    ' later rows without a code are skipped.
                    If (jzy_type = "" And flag2 = False) Then
                        i = i + 1
                        oRst.MoveNext()
                        Continue While
                    End If
                    If ("".Equals(jzy_type)) Then
                    Else
                        isHave = True
                    End If
                    If (flag2 = True) Then
                        flag2 = False
                    End If

                    key = i
                    ar.Add(key)
                    ar.Add(If("" = jzy_type, "", checkJZY_ZSPM(jzy_type, i)))
                    For j As Integer = 2 To 16
                        Dim temp As String = changeStr(oRst.Fields(j).Value)
                        ' Fields 6, 7, 11, 12, 15 and 16 must be whole months. Negative,
                        ' fractional or above-12 values are reported, for example 13 or 3.5, but
                        ' the value is still stored.
                        If ((6 = j Or 7 = j Or 11 = j Or 12 = j Or 15 = j Or 16 = j) AndAlso (Val(temp) < 0 Or Val(temp) > 12 Or Val(temp) <> Int(temp))) Then
                            QY_data.errmsg.add("异地提供建筑业劳务营业税: " & i & "行" & j & "列: 起止月份应该填1至12之间的整数")
                        End If
                        ar.Add(temp)
                    Next
                End If
                zj.Add(ar, key)
            End If

            i = i + 1
            oRst.MoveNext()
        End While
        oRst.Close()

        cwbb.Add(zj)
        ' isHave is set only by a detail row with a code, so a sheet without one adds nothing and
        ' getJZY_ZJ is not called.
        If Not isHave Then
            Return
        End If
        QY_data.cwbb.add(rd)
        QY_data.cwbb.add(cwbb)
        getJZY_ZJ()
    End Sub

    ' 检查营业税性质, 代码, 目名称
    Public Shared Function checkJZY_ZSPM(ByVal str As String, ByVal i As Integer) As String
        ' Maps a bare construction item name to its code; unknown names are reported and become
        ' "".
        If (ConstructionTaxableItems.contains(str)) Then
            Return ConstructionTaxableItems(str)
        End If
        QY_data.errmsg.add("异地提供建筑业劳务营业税: " & i & "行: 应税项目不存在")
        Return ""
    End Function

    ' 计算总计
    Private Shared Sub getZJ()

        ' Builds a combined f2 total for the local sections and then for the out-of-area sections,
        ' storing each in the non-withholding section (BD or YD), and strips total rows from
        ' sections that have no detail rows. Indexing or removing a missing key throws, so each BD
        ' and YD section found needs an f1 row, and each withholding section needs f1 and f2 rows.
        Dim key As String = "f2"
        Dim bd_dkdj As New ArrayList
        Dim bd As New ArrayList
        Dim rlt As New ArrayList
        Dim zj As New Collection


        rlt.Add(key)
        rlt.Add("0")
        rlt.Add("0")
        Dim sum As Double = 0
        Dim elem As New ArrayList

        For Each elem In QY_data.cwbb
            If (elem(0) = "BD_DKDJ") Then
                bd_dkdj = elem(1)("f1")
                elem(1).remove("f2")
            End If
            If (elem(0) = "BD") Then
                bd = elem(1)("f1")
                zj = elem(1)
            End If
        Next
        ' With both subtotals present, the positions are added one by one: BD 100 and BD_DKDJ 20
        ' at position 3 give "120". With only one present, that row is used as it is.
        If (bd_dkdj.count > 0 And bd.count > 0) Then
            For i As Integer = 3 To 23
                sum = Val(bd_dkdj(i)) + Val(bd(i))
                rlt.Add(CStr(sum))
                sum = 0
            Next
        Else
            If (bd_dkdj.count > 0) Then
                rlt = bd_dkdj
            End If
            ' 合计
            If (bd.count > 0) Then
                rlt = bd
            End If
        End If
        ' If no BD section was found, zj is still the empty Collection, so this total is kept
        ' nowhere.
        zj.Add(rlt, key)


        ' 2
        bd_dkdj = New ArrayList
        bd = New ArrayList
        rlt = New ArrayList
        rlt.Add(key)
        rlt.Add("0")
        rlt.Add("0")

        sum = 0
        ' zj keeps its BD value until a YD section is found, so the second total goes to BD's
        ' Collection if YD is absent.
        For Each elem In QY_data.cwbb
            If (elem(0) = "YD_DKDJ") Then
                bd_dkdj = elem(1)("f1")
                elem(1).remove("f2")
            End If
            If (elem(0) = "YD") Then
                bd = elem(1)("f1")
                zj = elem(1)
            End If
        Next
        If (bd_dkdj.count > 0 And bd.count > 0) Then
            For i As Integer = 3 To 23
                sum = Val(bd_dkdj(i)) + Val(bd(i))
                rlt.Add(CStr(sum))
                sum = 0
            Next
        Else
            If (bd_dkdj.count > 0) Then
                rlt = bd_dkdj
            End If
            ' 合计
            If (bd.count > 0) Then
                rlt = bd
            End If
        End If
        zj.Add(rlt, key)

        ' bd_dkdj remove
        For Each elem In QY_data.cwbb
            ' A withholding section holding only its f1 row, or a BD/YD section holding only f1
            ' and the new f2, had no detail rows and is emptied.
            If (((elem(0) = "YD_DKDJ") Or (elem(0) = "BD_DKDJ")) AndAlso (1 = (elem(1).count))) Then
                elem(1).remove("f1")
            End If
            If (((elem(0) = "YD") Or (elem(0) = "BD")) AndAlso (2 = (elem(1).count))) Then
                elem(1).remove("f1")
                elem(1).remove("f2")
            End If
        Next

    End Sub

    ''' <summary>
    ''' Merges the withholding construction rows into the non-withholding section under one code,
    ''' SB_YDTGJZYLWYYSJNQK. Each row gets a type flag, "1" or "2", inserted right after its key,
    ''' which shifts every later value up one position.
    ''' </summary>
    Private Shared Sub getJZY_ZJ()

        Dim sbList_bd As New ArrayList
        Dim sbList_yd As New ArrayList
        For Each elem In QY_data.cwbb
            If (elem(0) = "SB_YDTGJZYLWYYSJNQK_YDDKDJ" And (elem(1).count = 1)) Then
                sbList_bd = elem
            End If
            If (elem(0) = "SB_YDTGJZYLWYYSJNQK_YD" And (elem(1).count = 2)) Then
                sbList_yd = elem
            End If
        Next

        Dim total As New Collection
        Dim rel As ArrayList
        ' The bound is fixed when the loop starts, so removing the withholding section inside the
        ' loop is safe only when that section is the list's last element.
        For i As Integer = 0 To QY_data.cwbb.count - 1
            rel = QY_data.cwbb(i)
            If (rel(0) = "SB_YDTGJZYLWYYSJNQK_YD") Then
                For Each e As Object In rel(1)
                    e.Insert(1, "1")
                Next
                rel(0) = "SB_YDTGJZYLWYYSJNQK"
                total = rel(1)
            End If
            If (rel(0) = "SB_YDTGJZYLWYYSJNQK_YDDKDJ") Then
                For Each e As Object In rel(1)
                    e.Insert(1, "2")
                    ' Rows are re-added under their own keys; a sheet row number or f1/f2 key
                    ' already present in the target section would make Add throw.
                    total.Add(e, e(0))
                Next
                QY_data.cwbb.remove(rel)
            End If

        Next
    End Sub

    ' 转换空值, *, —, 去掉千分位逗号
    Public Shared Function changeStr(ByVal str) As String
        ' Normalises a cell to a numeric string. Null, "—", "*" and empty text become "0", and
        ' commas are dropped, so "1,234.50" becomes "1234.50". Anything still non-numeric is
        ' reported under shtName and replaced by "0".
        If (IsDBNull(str)) Then
            changeStr = "0"
        ElseIf (str.ToString = "—" Or str.ToString = "*") Then
            changeStr = "0"
        Else
            changeStr = str.ToString().Replace(",", "")
        End If
        If (changeStr = "") Then
            changeStr = "0"
        End If
        If (Not (IsNumeric(changeStr))) Then
            QY_data.errmsg.add(shtName & ": 中存在非数字字符.")
            changeStr = "0"
        End If
        Return changeStr
    End Function

    ' 检查计算关系
    Public Shared Sub equalRlt(ByRef ar As ArrayList, ByVal equa As String, ByVal line As Integer)
        ' The checked column is the text before "=", so "9=3-4" reports column 9.
        Dim i As Integer = equa.Substring(0, equa.IndexOf("=")) ' 计算的列 
        Dim ss As Array = ar.ToArray()
        If (QY_common.calc(ss, equa)) Then
            QY_data.errmsg.add(shtName & ": " & line & "行" & i & "列计算错误.")
        End If
    End Sub

    ' 检查计算关系
    Public Shared Sub equalRlt(ByRef a As Double, ByVal b As Double, ByVal line As Integer, ByVal colm As Integer)
        ' The tolerance absorbs rounding in sheet values, so a difference of exactly 0.01 still
        ' passes.
        If (Math.Abs(a - b) > 0.01) Then
            QY_data.errmsg.add(shtName & ": " & line & "行" & colm & "列计算错误.")
        End If
    End Sub

    Public Shared Sub closeConn()
        ' Emptying every lookup lets Init run again for another workbook without duplicate-key
        ' errors.
        cn.Close()
        yysT = New Collection()
        jzyT = New Collection()
        yysList = New ArrayList
        jzyList = New ArrayList
        DeductionItems = New Collection
        TaxableItemNames = New Collection
        ConstructionTaxableItems = New Collection
        BusinessTaxCodes = New Collection
    End Sub

End Class
