''' <summary>校验 of the other returns (营业税 … 投资者个税) on their templates, and the .dat they make.</summary>
Public Class OtherReturnsTests
    ''' <summary>
    ''' The identity number used in the 承包承租 and investor fills; it must also appear in their
    ''' expected rows.
    ''' </summary>
    Const ID As String = "11010519491231002X"
    ''' <summary>
    ''' Every return that Good fills; DatHoldsEveryReturn runs 校验 on all twelve into one cwbb.
    ''' </summary>
    Shared ReadOnly Names As String() = {"营业税", "房产税", "资源税", "城镇土地使用税", "印花税", "车船税",
        "土地增值税一", "土地增值税二", "土地增值税三", "承包承租", "投资者查账", "投资者核定"}

    ''' <summary>A passing fill: the importer, its template, then "sheet!cell", value pairs.</summary>
    Shared Function Good(name As String) As Object()
        ' Element 0 is a new importer, element 1 is the template name, and the rest are
        ' "sheet!cell" and value pairs; Case Else serves 投资者核定 and any other name.
        Select Case name
            ' Tax 50 = 1000 × 0.05; the filled detail rows make the tables listed in
            ' PassingFillGivesItsRows.
            Case "营业税" : Return {New importYYS, "SB_YYSNS",
                "营业税!B8", "0702 住宿业", "营业税!C8", 1000, "营业税!I8", 1000, "营业税!K8", 0.05,
                "营业税!L8", 50, "营业税!M8", 50, "营业税!U8", 50, "营业税!V8", 50,
                "服务业营业税减除项目!B3", "广告业", "服务业营业税减除项目!C3", "支付给广告发布者的广告发布费", "服务业营业税减除项目!D3", 100,
                "异地提供建筑业劳务营业税!B6", "建筑", "异地提供建筑业劳务营业税!C6", 5000, "异地提供建筑业劳务营业税!E6", 150,
                "异地提供建筑业劳务营业税!G6", 1, "异地提供建筑业劳务营业税!H6", 3}
            ' The return's C5 and D5 match the detail sheet's P3 and Q3; changing P3 breaks the
            ' 房产原值 cross-check in BadFillGivesItsMessages. The expected row shows a rate of 0.12
            ' for the rental line: 10000 × 0.12 = 1200.
            Case "房产税" : Return {New importFCS_2015, "SB_FCSCZFWNS_2015",
                "房产税纳税申报表!B5", "从价计征", "房产税纳税申报表!C5", 1000000, "房产税纳税申报表!D5", 200000,
                "房产税纳税申报表!E5", 0.7, "房产税纳税申报表!F5", 0.012, "房产税纳税申报表!G5", 560, "房产税纳税申报表!J5", 560,
                "房产税纳税申报表!B18", "从租计征", "房产税纳税申报表!D18", 10000, "房产税纳税申报表!G18", 1200, "房产税纳税申报表!J18", 1200,
                "从价计征房产税!A3", "从价计征", "从价计征房产税!B3", "FC001", "从价计征房产税!C3", "办公楼", "从价计征房产税!E3", "某路1号",
                "从价计征房产税!F3", "产权所有人", "从价计征房产税!J3", "商业及办公", "从价计征房产税!K3", "2010-01-01",
                "从价计征房产税!P3", 1000000, "从价计征房产税!Q3", 200000,
                "从租计征房产税!A3", "从租计征", "从租计征房产税!B3", "FC002", "从租计征房产税!C3", "商业及办公", "从租计征房产税!D3", "商铺",
                "从租计征房产税!E3", "某路2号", "从租计征房产税!K3", 10000, "从租计征房产税!L3", "2015-01-01"}
            ' Tax 3000 = 1000 × 3.
            Case "资源税" : Return {New importZYS, "SB_ZYSNS", "资源税!B8", "煤炭", "资源税!I8", 1000, "资源税!K8", "吨",
                "资源税!L8", 1000, "资源税!N8", 3, "资源税!O8", 3000, "资源税!S8", 3000}
            ' The return row and the detail row share land code T001; changing N4 and O4 on the
            ' detail sheet breaks their line-1 cross-check.
            Case "城镇土地使用税" : Return {New importCZTDSYS, "SB_CZTDSYS",
                "城镇土地使用税!A5", "T001", "城镇土地使用税!B5", "一级土地", "城镇土地使用税!D5", 1000, "城镇土地使用税!E5", 12,
                "城镇土地使用税!F5", 30000, "城镇土地使用税!K5", 30000,
                "城镇土地使用税税源明细!A4", "T001", "城镇土地使用税税源明细!B4", "ZD001", "城镇土地使用税税源明细!C4", "国有",
                "城镇土地使用税税源明细!D4", "出让", "城镇土地使用税税源明细!E4", "工业", "城镇土地使用税税源明细!F4", "某路3号",
                "城镇土地使用税税源明细!G4", 1000, "城镇土地使用税税源明细!H4", 1000, "城镇土地使用税税源明细!L4", "一级土地",
                "城镇土地使用税税源明细!N4", 1000, "城镇土地使用税税源明细!O4", 30000, "城镇土地使用税税源明细!S4", 12}
            ' The expected row shows a rate of 0.0003: 100000 × 0.0003 = 30.
            Case "印花税" : Return {New importYHS, "SB_YHS", "印花税!A6", "购销合同", "印花税!B6", 100000, "印花税!F6", 30, "印花税!J6", 30}
            ' One vehicle appears on both sheets with the same plate and VIN; the cross-check
            ' compares the two record counts.
            Case "车船税" : Return {New importCCS, "SB_CCS",
                "车船税纳税申报表!B4", "京A12345", "车船税纳税申报表!C4", "VIN001", "车船税纳税申报表!D4", "乘用车1.6升以上至2.0升(含)",
                "车船税纳税申报表!E4", "辆", "车船税纳税申报表!F4", 1, "车船税纳税申报表!H4", 480, "车船税纳税申报表!L4", 480, "车船税纳税申报表!N4", 480,
                "车船税税源明细表（车辆）!B4", "京A12345", "车船税税源明细表（车辆）!C4", "VIN001", "车船税税源明细表（车辆）!D4", "乘用车1.6升以上至2.0升(含)",
                "车船税税源明细表（车辆）!E4", "大众", "车船税税源明细表（车辆）!F4", "XX", "车船税税源明细表（车辆）!G4", "2014-05-01",
                "车船税税源明细表（车辆）!H4", "1.8", "车船税税源明细表（车辆）!I4", "5", "车船税税源明细表（车辆）!J4", 1300,
                "车船税税源明细表（车辆）!K4", 480, "车船税税源明细表（车辆）!L4", "张三"}
            ' Tax 20000 = 1000000 × 0.02.
            Case "土地增值税一" : Return {New importTDZZS1, "SB_TDZZS1", "预征适用!A5", "普通住宅", "预征适用!B5", 1000000,
                "预征适用!C5", 1000000, "预征适用!E5", 0.02, "预征适用!F5", 20000, "预征适用!H5", 20000}
            ' The filled values agree: 400 = 1000 − 600, 0.6667 = 400 / 600, 130 = 400 × 0.4 − 600
            ' × 0.05, and 120 = 130 − 10.
            Case "土地增值税二" : Return {New importTDZZS2, "SB_TDZZS2", "清算适用!E4", 1000, "清算适用!E5", 1000, "清算适用!E8", 600,
                "清算适用!E9", 600, "清算适用!E26", 400, "清算适用!E27", 0.6667, "清算适用!E28", 0.4, "清算适用!E29", 0.05,
                "清算适用!E30", 130, "清算适用!E31", 10, "清算适用!B31", "其他", "清算适用!E33", 120, "清算适用!E34", 120}
            ' The same figures as 土地增值税二, on the rows of the non-developer sheet.
            Case "土地增值税三" : Return {New importTDZZS3, "SB_TDZZS3", "非从事房地产开发!E3", 1000, "非从事房地产开发!E4", 1000,
                "非从事房地产开发!E7", 600, "非从事房地产开发!E8", 600, "非从事房地产开发!E23", 400, "非从事房地产开发!E24", 0.6667,
                "非从事房地产开发!E25", 0.4, "非从事房地产开发!E26", 0.05, "非从事房地产开发!E27", 130}
            ' 58000 = 100000 − 42000, and 7850 = 58000 × 0.2 − 3750.
            Case "承包承租" : Return {New importGRCBJYB, "SB_GRCBJYB", "承包承租个税!B3", "张三", "承包承租个税!D3", "100080",
                "承包承租个税!B4", "身份证", "承包承租个税!D4", "13800000000", "承包承租个税!B5", ID, "承包承租个税!D5", "6222000000000000",
                "承包承租个税!B6", "某公司", "承包承租个税!D6", "911100001", "承包承租个税!B7", "2015-12-31", "承包承租个税!C9", 100000,
                "承包承租个税!C10", 42000, "承包承租个税!C11", 58000, "承包承租个税!C12", 0.2, "承包承租个税!C13", 3750, "承包承租个税!C14", 7850}
            ' 50000 = 100000 − 50000.
            Case "投资者查账" : Return {New importSJTGSDBC, "SB_SJTGSDBC", "投资者个税（查账）!B2", "身份证", "投资者个税（查账）!E2", ID,
                "投资者个税（查账）!B3", "张三", "投资者个税（查账）!E3", "某企业", "投资者个税（查账）!B4", "中国", "投资者个税（查账）!E4", "独资企业",
                "投资者个税（查账）!C6", 100000, "投资者个税（查账）!C7", 50000, "投资者个税（查账）!C11", 50000,
                "投资者个税（查账）!B48", "某企业", "投资者个税（查账）!D48", 1, "投资者个税（查账）!E48", 50000}
            ' 10000 = 100000 × 0.1, and 750 = 10000 × 0.2 − 1250.
            Case Else : Return {New importSJTGSDBH, "SB_SJTGSDBH", "投资者个税（核定）!B2", "身份证", "投资者个税（核定）!D2", ID,
                "投资者个税（核定）!B3", "张三", "投资者个税（核定）!D3", "某企业", "投资者个税（核定）!B4", "中国", "投资者个税（核定）!D4", "合伙企业",
                "投资者个税（核定）!E6", 100000, "投资者个税（核定）!E7", 100000, "投资者个税（核定）!E19", 0.1, "投资者个税（核定）!E20", 10000,
                "投资者个税（核定）!E22", 1, "投资者个税（核定）!E26", 10000, "投资者个税（核定）!E27", 0.2, "投资者个税（核定）!E28", 1250,
                "投资者个税（核定）!E29", 750, "投资者个税（核定）!E34", 750,
                "投资者个税（核定）!B39", "某企业", "投资者个税（核定）!C39", 1, "投资者个税（核定）!D39", 10000}
        End Select
    End Function

    ''' <summary>Fills the template with the passing fill of name, then with changes (later cells win; "" empties), and runs 校验.</summary>
    Shared Function Check(name As String, ParamArray changes() As Object) As ArrayList
        Dim fill = Good(name)
        Dim wb = Xls.Book(CStr(fill(1)))
        ' The changes come after the fill, so a later pair for the same cell overwrites the
        ' earlier one.
        Dim cells = fill.Skip(2).Concat(changes).ToArray()
        For i = 0 To cells.Length - 1 Step 2
            Dim at = CStr(cells(i)).Split("!"c)
            Xls.Put(wb, at(0), at(1), cells(i + 1))
        Next
        ' A new importer from Good on each call; check adds to QY_data.errmsg and cwbb, which
        ' callers reset first.
        Dim imp As importFile = fill(0)
        imp.filepath = Xls.Save(wb, Xls.TempDir(), CStr(fill(1)))
        imp.check()
        ' The shared error list is returned; DatHoldsEveryReturn lets it build up across twelve
        ' calls.
        Return QY_data.errmsg
    End Function

    ''' <summary>The rows of table code in QY_data.cwbb, each as "key|item|item…".</summary>
    Shared Function Rows(code As String) As List(Of String)
        ' Each cwbb entry is an ArrayList holding a table code and a Collection of rows; First
        ' throws if the code is absent.
        Dim entry As ArrayList = QY_data.cwbb.Cast(Of ArrayList).First(Function(e) CStr(e(0)) = code)
        ' Each row's items are joined with |, so expected rows can be written as string prefixes.
        Return CType(entry(1), Collection).Cast(Of IEnumerable).Select(Function(r) String.Join("|", r.Cast(Of Object))).ToList()
    End Function

    ' tables: the codes the check leaves in cwbb, in order; rows: "code|row" prefixes that must be there.
    <Theory>
    <InlineData("营业税", "BD BD_DKDJ YD YD_DKDJ SB_FWYYYSJCXMJEMX SB_YDTGJZYLWYYSJNQK",
        "BD|8|0|0702|1000|0|0|0|0|0|1000|0|0.05|50|50|", "BD|f2|0|0|1000|", "SB_FWYYYSJCXMJEMX|1|0709|801|100",
        "SB_YDTGJZYLWYYSJNQK|6|1|0201|5000|0|150|0|1|3|", "SB_YDTGJZYLWYYSJNQK|f1|1|5000|150|0|0")>
    <InlineData("房产税", "SB_CXSBB_2015_FB10 SB_CXSBB_2015_FB8 SB_CXSBB_2015_FB9 SB_CXSBB_2015_FB13",
        "SB_CXSBB_2015_FB10|1|0100|1000000|200000|0.7|0.012|560|0|0|560|0200|10000|0.12|1200|0|0|1200",
        "SB_CXSBB_2015_FB8|1|0100|FC001|办公楼||某路1号|1||||2|2010-01-01|", "SB_CXSBB_2015_FB9|1|0200|FC002|2|商铺|某路2号|")>
    <InlineData("资源税", "SB_ZYSNS", "SB_ZYSNS|1|0300|0|0|0|0|0|0|1000|0|0211|1000|0|3|3000|0|0|0|3000|")>
    <InlineData("城镇土地使用税", "SB_CXSBB_2015_FB12 SB_CXSBB_2015_FB11",
        "SB_CXSBB_2015_FB12|1|T001|0101|30|1000|12|30000|", "SB_CXSBB_2015_FB11|1|T001|ZD001|1|2|1|某路3号|1000|1000|")>
    <InlineData("印花税", "SB_CXSBB_2015_FB1", "SB_CXSBB_2015_FB1|1|0101|100000|0|0|0.0003|30|0||0|30")>
    <InlineData("车船税", "SB_CXSBB_2015_FB7 SB_CXSBB_2015_FB5 SB_CXSBB_2015_FB6",
        "SB_CXSBB_2015_FB7|1|京A12345|VIN001|0103|辆|1|480|480|0|||480|0|480", "SB_CXSBB_2015_FB5|1|京A12345|VIN001|0103|大众|XX|2014-05-01|")>
    <InlineData("土地增值税一", "SB_CXSBB_2015_FB2", "SB_CXSBB_2015_FB2|1|0101|1000000|1000000|0|0.02|20000|0|20000")>
    <InlineData("土地增值税二", "SB_CXSBB_2015_FB3", "SB_CXSBB_2015_FB3|23|400|0|0", "SB_CXSBB_2015_FB3|31|120", "SB_CXSBB_2015_FB3|36|0099999999")>
    <InlineData("土地增值税三", "SB_CXSBB_2015_FB4", "SB_CXSBB_2015_FB4|21|400", "SB_CXSBB_2015_FB4|25|130")>
    <InlineData("承包承租", "SB_GRCBJYB", "SB_GRCBJYB|1|张三|100080|10|13800000000|" & ID & "|6222000000000000|某公司|911100001|2015-12-31|100000|42000|58000|")>
    <InlineData("投资者查账", "SB_SJTGSDBC", "SB_SJTGSDBC|1|10|" & ID & "|张三|某企业|156|01|100000|50000|0|0|0|50000|")>
    <InlineData("投资者核定", "SB_SJTGSDBH", "SB_SJTGSDBH|1|10|" & ID & "|张三|某企业|156|02|100000|100000|")>
    Public Sub PassingFillGivesItsRows(name As String, tables As String, ParamArray rowsWanted() As String)
        QY_data.errmsg = New ArrayList : QY_data.cwbb = New ArrayList
        Assert.Empty(Check(name))
        ' The table codes must match in both content and order.
        Assert.Equal(tables.Split(" "c), QY_data.cwbb.Cast(Of ArrayList).Select(Function(e) CStr(e(0))))
        For Each want In rowsWanted
            Dim code = want.Substring(0, want.IndexOf("|"))
            Dim row = want.Substring(code.Length + 1)
            ' StartsWith lets an expectation stop before the trailing items of a row.
            Assert.Contains(Rows(code), Function(r) r.StartsWith(row))
        Next
    End Sub

    ' Per reader, the passing fill with changes that break a line's arithmetic, a dropdown text, a required
    ' cell and (房产税, 城镇土地使用税, 车船税) a return/detail cross-check; errors are the reader's whole list.
    ' 营业税 also loses its 结束 row (A54), so reading runs to the end, and has a 减除项目 with no 应税项目 (B3).
    <Theory>
    <InlineData("营业税", New Object() {"营业税!B8", "0101 铁路", "营业税!E8", 100, "服务业营业税减除项目!B3", "",
        "异地提供建筑业劳务营业税!G6", 13, "营业税!A54", ""}, New String() {"营业税申报表: 8行: 税目不存在", "营业税: 8行4列计算错误.",
        "服务业营业税减除项目金额明细申报表: 3行: 应税项目不存在", "异地提供建筑业劳务营业税: 6行6列: 起止月份应该填1至12之间的整数"})>
    <InlineData("房产税", New Object() {"房产税纳税申报表!G5", 1, "房产税纳税申报表!J5", 1, "从价计征房产税!F3", "业主",
        "从价计征房产税!C3", "", "从价计征房产税!P3", 900000}, New String() {"房产税纳税申报表: 5行7列计算错误",
        "从价计征房产税：3行3列不可以为空，请输入！", "从价计征房产税3行的纳税人类型为空或不存在.",
        "【房产税纳税申报表】中【从价计征房产税】的【房产原值】与【从价计征房产税申报表】的【房产原值】不等"})>
    <InlineData("资源税", New Object() {"资源税!K8", "公吨", "资源税!J8", 100}, New String() {"资源税8行的计量单位不能为空或不存在.", "资源税: 1行11列计算错误."})>
    <InlineData("城镇土地使用税", New Object() {"城镇土地使用税!K5", 29000, "城镇土地使用税税源明细!D4", "拍卖",
        "城镇土地使用税税源明细!F4", "", "城镇土地使用税税源明细!N4", 900, "城镇土地使用税税源明细!O4", 27000},
        New String() {"城镇土地使用税: 1行11列计算错误.", "城镇土地使用税税源明细4行的土地取得方式为空或不存在.",
        "城镇土地使用税税源明细：4行4列不可以为空，请输入！", "城镇土地使用税税源明细：4行6列不可以为空，请输入！",
        "[城镇土地使用税纳税申报表]的1行与[数据与城镇土地使用税税源明细表]的1行数据不一致."})>
    <InlineData("印花税", New Object() {"印花税!F6", 31, "印花税!J6", 26, "印花税!I6", 5, "印花税!H6", "免税"},
        New String() {"印花税6行的减免性质为空或不存在.", "印花税: 1行6列计算错误", "印花税：6行填写减免税额，必须选择减免性质！"})>
    <InlineData("车船税", New Object() {"车船税纳税申报表!I4", 100, "车船税税源明细表（车辆）!D4", "拖拉机"},
        New String() {"车船税纳税申报表: 1行11列计算错误.", "车船税纳税申报表：4行填写减免税额，必须填写减免性质和减免税证明号！",
        "车船税税源明细表（车辆）4行的车辆类型为空或不存在.", "车船税税源明细表（车辆）：4行4列不可以为空，请输入！",
        "[车船税纳税申报表]的记录数与[车船税税源明细表（车辆）]的记录数不一致."})>
    <InlineData("土地增值税一", New Object() {"预征适用!A5", "住宅", "预征适用!C5", 900000},
        New String() {"预征适用5行的房产类型为空或不存在.", "预征适用：5行1列不可以为空，请输入！", "预征适用: 1行2列计算错误."})>
    <InlineData("土地增值税二", New Object() {"清算适用!B31", "", "清算适用!E34", 130},
        New String() {"清算适用: 31行1列计算错误", "清算适用：填写减免税额，必须选择减免性质！"})>
    <InlineData("土地增值税三", New Object() {"非从事房地产开发!E13", 100, "非从事房地产开发!E14", 5},
        New String() {"非从事房地产开发申报表中【提供评估价格】和【提供购房发票】只可以录一个.", "非从事房地产开发: 12行1列计算错误"})>
    <InlineData("承包承租", New Object() {"承包承租个税!B4", "身份证件", "承包承租个税!D3", "1000", "承包承租个税!C10", 43000},
        New String() {"承包承租个税: 邮编输入有误.", "承包承租个税: 证照类型有误.", "承包承租个税: 3行计算错误"})>
    <InlineData("投资者查账", New Object() {"投资者个税（查账）!B4", "中华", "投资者个税（查账）!E2", "123", "投资者个税（查账）!C7", 40000},
        New String() {"投资者个税（查账）: 国籍有误.", "投资者个税（查账）身份证的证照号码有误.", "投资者个税（查账）: 6行计算错误"})>
    <InlineData("投资者核定", New Object() {"投资者个税（核定）!D4", "独资", "投资者个税（核定）!E34", 760},
        New String() {"投资者个税（核定）: 经营类型有误.", "投资者个税（核定）: 29行计算错误"})>
    Public Sub BadFillGivesItsMessages(name As String, changes As Object(), messages As String())
        QY_data.errmsg = New ArrayList : QY_data.cwbb = New ArrayList
        ' The whole list is compared, so the messages and their order must match exactly.
        Assert.Equal(messages, Check(name, changes).Cast(Of String))
    End Sub

    ' The unused 被投资单位 rows and the 结束 row deleted: the sheet is read to its end.
    <Theory>
    <InlineData("投资者查账", "投资者个税（查账）", 49, "SB_SJTGSDBC", "1|10|" & ID)>
    <InlineData("投资者核定", "投资者个税（核定）", 40, "SB_SJTGSDBH", "1|10|" & ID)>
    Public Sub SheetEndingAtItsLastInvesteeIsRead(name As String, sheet As String, firstUnused As Integer, code As String, rowWanted As String)
        QY_data.errmsg = New ArrayList : QY_data.cwbb = New ArrayList
        ' Sets column A of five rows, starting at firstUnused, to Nothing.
        Assert.Empty(Check(name, Enumerable.Range(firstUnused, 5).SelectMany(Function(r) New Object() {sheet & "!A" & r, Nothing}).ToArray()))
        Assert.Contains(Rows(code), Function(r) r.StartsWith(rowWanted))
    End Sub

    ' A return whose sheet cannot be read (here renamed) stops 校验 rather than being left out of the .dat.
    <Theory>
    <InlineData("承包承租", "承包承租个税")>
    <InlineData("投资者查账", "投资者个税（查账）")>
    <InlineData("投资者核定", "投资者个税（核定）")>
    Public Sub UnreadableSheetStopsTheCheck(name As String, sheet As String)
        Dim fill = Good(name)
        Dim wb = Xls.Book(CStr(fill(1)))
        ' The sheet keeps its content but loses the name the reader looks for.
        wb.SetSheetName(wb.GetSheetIndex(sheet), "Sheet1")
        Dim imp As importFile = fill(0)
        imp.filepath = Xls.Save(wb, Xls.TempDir(), CStr(fill(1)))
        ' Any exception type passes; what matters is that check does not return normally.
        Assert.ThrowsAny(Of Exception)(Sub() imp.check())
    End Sub

    ' 校验 of every return and 无附表申报 into one cwbb, then the .dat: Base64 of GBK text, each table between its code lines.
    <Fact>
    Public Sub DatHoldsEveryReturn()
        QY_data.errmsg = New ArrayList : QY_data.cwbb = New ArrayList
        For Each name In Names
            Check(name)
        Next
        QY_common.setWfbSbData("10,城市维护建设税,0101,市区,0.07,20;", New Collection)
        QY_data.wsbbLst(0).IncomeAmount = "1000"
        Call New importWfb().check()
        ' No errors after all the calls shows that every passing fill and the no-attachment return
        ' pass together.
        Assert.Empty(QY_data.errmsg)
        QY_data.nsrsbh = "91110000TEST00009" : QY_data.nsrmc = "测试" : QY_data.SSSQ_Q = "2015-12-01" : QY_data.SSSQ_Z = "2015-12-31"
        Dim dat = Path.Combine(Xls.TempDir(), "qy.dat")
        FileExport.exportQyFile(dat)
        Dim txt = System.Text.Encoding.GetEncoding("GBK").GetString(Convert.FromBase64String(File.ReadAllText(dat)))
        Dim lines = txt.Split(ChrW(10))
        Assert.Equal({"1.0", "91110000TEST00009" & vbTab & "测试", "2015-12-01" & vbTab & "2015-12-31"}, lines.Take(3))
        ' The last line is the MD5 of all the text before it, up to and including the final
        ' newline.
        Assert.Equal(FileExport.GetMd5Hash(txt.Substring(0, txt.LastIndexOf(ChrW(10)) + 1)), lines.Last)
        ' The twelve fills leave 23 tables (6, 4, 1, 2, 1, 3, 1, 1, 1, 1, 1, 1), and the
        ' no-attachment return adds one.
        Assert.Equal(24, QY_data.cwbb.Count)
        For Each e As ArrayList In QY_data.cwbb ' an empty table (here the vessels) is left out
            ' A table's code opens and closes its rows, so it appears twice; an empty table's code
            ' does not appear at all.
            Assert.Equal(If(CType(e(1), Collection).Count = 0, 0, 2), lines.Count(Function(l) l = CStr(e(0))))
        Next
        ' rows by key, totals after them
        Dim table = Function(code As String) lines.SkipWhile(Function(l) l <> code).Skip(1).TakeWhile(Function(l) l <> code).ToList()
        ' The BD detail rows come first by key, then the totals f1 and f2.
        Assert.Equal({"8", "f1", "f2"}, table("BD").Select(Function(l) l.Split(ChrW(9))(0)))
        Assert.StartsWith("1" & vbTab & "0101" & vbTab & "100000" & vbTab, table("SB_CXSBB_2015_FB1")(0))
        Assert.StartsWith("0" & vbTab & "10" & vbTab & "0101" & vbTab, table("DZBS_WFBSB")(0))
    End Sub
End Class
