'代码表内容：键为模板单元格中的文字，值为代码
Partial Public Class constModel
    ''' <summary>
    ''' Each lookup table is a Collection keyed by the text shown in a template cell, with the code
    ''' as its value. Tables taken from gsConstModel go through fill, which keeps the first value
    ''' for a repeated key. The enterprise tables are literal pairs built by tbl, which raises an
    ''' error on a repeated key.
    ''' </summary>
    Public Sub New()
        Dim gs As gsConstModel = gsConstModel.getGsConst()
        '个税：取自 gsConstModel
        TaxCollectionTypes = fill(New Collection, gs._htFwjZzlx, gs._htWjZzlx)
        _htGj = fill(New Collection, gs._htGj)
        ' add never overwrites a key, so if gs._htGj already lists this name, its own code stays
        ' and "156" is dropped.
        add(_htGj, "中华人民共和国", "156")    'LoadReports 的提示要求填此名称
        Remarks = fill(New Collection, gs._htBz)
        ' When both lists hold the same DISP, the first list's VAL wins, because fill reads the
        ' lists in argument order and add skips keys already present.
        Summaries = fill(New Collection, gs._htFwjZy, gs._htWjZy)
        Positions = fill(New Collection, gs._htFwjZw, gs._htWjZw)
        _htXl = fill(New Collection, gs._htXl)
        _htTF = fill(New Collection, gs._htTF)
        _htFDF = fill(New Collection, gs._htFDF)
        PaymentMethods = fill(New Collection, gs._htZFFS)
        IncomeDetailIndicators = fill(New Collection, gs._htSRMX_ZB)    '"01".."12" → 模板名称
        DeclarationItemCodes = fill(New Collection, gs._htSDXM_DM)      '代码 → 所得项目
        ' This value is assigned as it stands rather than passed through fill, so no duplicate-key
        ' filtering applies to it.
        DeductionStandard = gs._FWJ_KCBZ
        DeclarationItems = New Collection
        DeclarationItemDetails = New Collection                         '"明细-所得项目" → 明细代码
        DeclarationItemDetailCodes = New Collection                     '明细代码 → 明细
        ' DeclarationItems is keyed the other way round from fill, by code (VAL) with the name
        ' (DISP) as value. Details are keyed detail VAL & "-" & item VAL, so the same detail under
        ' two items stays distinct.
        For Each xm As LookupItem In gs._htSDXM_DM
            add(DeclarationItems, xm.VAL, xm.DISP)
            For Each mx As LookupItem In gs.getSdxmMxLst(xm.DISP)
                add(DeclarationItemDetails, mx.VAL & "-" & xm.VAL, mx.DISP)
                ' This key is the detail name alone, so if two items share a detail name, the
                ' mapping from the first item read is the one kept.
                add(DeclarationItemDetailCodes, mx.DISP, mx.VAL)
            Next
        Next
        '工资薪金各模板的明细（报告表的项目明细用模板名称）
        Dim gz As Collection = tbl("01", "0101", "03", "0108", "04", "0104", "05", "0103", "06", "0105", "07", "0102",
                                   "08", "0114", "09", "0110", "10", "0112", "12", "0118")
        ' gz maps income-detail template keys "01" to "12" (without "02" and "11") to detail
        ' codes. For example, an _htSRMX_ZB item whose DISP is "03" adds its VAL & "-工资薪金所得" →
        ' "0108" and "0108" → its VAL.
        For Each li As LookupItem In gs._htSRMX_ZB
            If gz.Contains(li.DISP) Then
                add(DeclarationItemDetails, li.VAL & "-工资薪金所得", gz(li.DISP))
                ' A detail code already set by the item loop above keeps its earlier value, since
                ' add is first-wins.
                add(DeclarationItemDetailCodes, gz(li.DISP), li.VAL)
            End If
        Next
        ' These two tables start empty and this constructor adds nothing to them.
        IncomeDetailColumns = New Collection
        DeclarationMethods = New Collection

        '企业端各税种
        ExemptionReasons = tbl("符合条件的小型微利企业减免企业所得税", "0004129999",
                               "个人出租住房减按4%税率征收房产税", "0008011705",
                               "非营利性老年服务机构自用房产免征房产税", "0008011601",
                               "非营利性老年服务机构自用土地免征城镇土地使用税", "0010011601",
                               "企业搬迁后原场地不使用的免征城镇土地使用税", "0010129901",
                               "金融机构与小型微型企业签订的借款合同免征印花税", "0009049901",
                               "节约能源车船减半征收车船税", "0008064001",
                               "其他", "0099999999")
        IndustryDetails = tbl("农业", "01", "林业", "02", "畜牧业", "03", "渔业", "04",
                              "煤炭开采和洗选业", "06", "农副食品加工业", "13", "纺织业", "17",
                              "房屋建筑业", "47", "批发业", "51", "零售业", "52", "道路运输业", "54",
                              "住宿业", "61", "餐饮业", "62", "软件和信息技术服务业", "65",
                              "房地产业", "70", "商务服务业", "72")
        '房产税（07）
        PropertyTaxItems = tbl("从价计征", "0100", "从租计征", "0200")
        TaxpayerTypes = tbl("产权所有人", "1", "经营管理人", "2", "承典人", "3", "房屋代管人", "4", "房屋使用人", "5", "融资租赁承租人", "6")
        PropertyUsages = tbl("工业", "1", "商业及办公", "2", "住房", "3", "其他", "4")
        PropertyManagementTypes = tbl("纳税义务终止", "1", "信息项变更", "2")
        '车船税（08）
        VehicleTaxItems = tbl("乘用车1.0升(含)以下", "0101", "乘用车1.0升以上至1.6升(含)", "0102",
                              "乘用车1.6升以上至2.0升(含)", "0103", "乘用车2.0升以上至2.5升(含)", "0104",
                              "乘用车2.5升以上至3.0升(含)", "0105", "乘用车3.0升以上至4.0升(含)", "0106",
                              "乘用车4.0升以上", "0107", "商用客车", "0201", "货车", "0301", "挂车", "0401",
                              "摩托车", "0501", "机动船舶(净吨位不超过200吨)", "0601", "游艇(艇身长度不超过10米)", "0701")
        '印花税（09）
        ResidentialTaxItems = tbl("购销合同", "0101", "加工承揽合同", "0102", "建设工程勘察设计合同", "0103",
                                  "建筑安装工程承包合同", "0104", "财产租赁合同", "0105", "货物运输合同", "0106",
                                  "仓储保管合同", "0107", "借款合同", "0108", "财产保险合同", "0109", "技术合同", "0110",
                                  "产权转移书据", "0111", "营业账簿", "0112", "权利、许可证照", "0113")
        '城镇土地使用税（14）
        LandUseTaxItems = tbl("一级土地", "0101", "二级土地", "0102", "三级土地", "0103", "四级土地", "0104", "五级土地", "0105", "六级土地", "0106")
        LandUseTypes = tbl("国有", "1", "集体", "2")
        LandAcquisitionMethods = tbl("划拨", "1", "出让", "2", "转让", "3", "租赁", "4", "其他", "9")
        LandUsePurposes = tbl("工业", "1", "商业", "2", "居住", "3", "综合", "4", "房地产开发企业的开发用地", "5", "其他", "6")
        '土地增值税
        LandValueAddedTaxItems = tbl("普通住宅", "0101", "非普通住宅", "0102", "其他类型房地产", "0103")
        '资源税
        _htZys = tbl("原油", "0100", "天然气", "0200", "煤炭", "0300", "其他非金属矿原矿", "0400",
                     "黑色金属矿原矿", "0500", "有色金属矿原矿", "0600", "盐", "0700")
        '税率：键为 2位征收项目代码 & 品目代码（车船税为每辆/每吨/每米年税额，土地使用税为每平方米年税额）
        TaxItemRates = tbl("070100", "0.012", "070200", "0.12",
                           "080101", "300", "080102", "420", "080103", "480", "080104", "900", "080105", "1920",
                           "080106", "3480", "080107", "5280", "080201", "1200", "080301", "96", "080401", "48",
                           "080501", "120", "080601", "3", "080701", "600",
                           "090101", "0.0003", "090102", "0.0005", "090103", "0.0005", "090104", "0.0003",
                           "090105", "0.001", "090106", "0.0005", "090107", "0.001", "090108", "0.00005",
                           "090109", "0.001", "090110", "0.0003", "090111", "0.0005", "090112", "0.0005", "090113", "5",
                           "140101", "30", "140102", "24", "140103", "18", "140104", "12", "140105", "3", "140106", "1.5")
        PropertyTransferQuantities = tbl("商用住房", "1", "非商用住房", "2", "其他", "3", "个人购买", "4")

        '无附表申报：征收项目代码 → 默认纳税期限代码
        _WfbsbQZqx = tbl("07", "30", "08", "40", "09", "20", "10", "20", "14", "30")
        '往期查询：数据文件名 → 按钮名称（同 Form2）
        _Btn_Nm = tbl("SB_BXYCWBB", "保险业财务报表", "SB_FBXCWBB", "非保险、金融财务报表", "SB_SYDWCWBB", "事业单位财务报表",
                      "SB_XZZCWBB", "新准则财务报表", "SB_YHCWBB", "银行业财务报表",
                      "SB_QYSDSYJNS_2015", "企业所得税(月度)录入_A类1", "SB_NDSDS_2014", "企业所得税(年度)录入_A类",
                      "SB_HDZSQYSDS_2015", "企业所得税(月度)录入_B类", "SB_QYFB15B", "企业所得税(年度)录入_B类",
                      "SB_FCSCZFWNS", "房产税录入", "SB_ZYSNS", "资源税录入", "SB_YYSNS", "营业税录入",
                      "SB_SJTGSDBC", "投资者个税（查账）", "SB_SJTGSDBH", "投资者个税（核定）", "SB_GRCBJYB", "承包承租个税",
                      "SB_CZTDSYS", "城镇土地使用税", "SB_FCSCZFWNS_2015", "房产税录入", "SB_YHS", "印花税录入", "SB_CCS", "车船税录入",
                      "SB_TDZZS1", "土地增值税纳税申报（一）", "SB_TDZZS2", "土地增值税纳税申报（二）", "SB_TDZZS3", "土地增值税纳税申报（三）")
    End Sub

    '成对参数：键1, 值1, 键2, 值2 ...
    Private Shared Function tbl(ByVal ParamArray kv() As String) As Collection
        Dim c As New Collection
        ' Step 2 walks key/value pairs, and the bound Length - 2 drops an unpaired trailing
        ' argument. With 5 arguments, i takes 0 and 2, pairing (0,1) and (2,3), and kv(4) is
        ' ignored.
        For i As Integer = 0 To kv.Length - 2 Step 2
            ' Collection.Add takes the value first and the key second.
            c.Add(kv(i + 1), kv(i))
        Next
        Return c
    End Function
    '按 LookupItem 填充：键 DISP，值 VAL；重复的键只取第一个
    Private Shared Function fill(ByVal c As Collection, ByVal ParamArray lists() As IEnumerable) As Collection
        ' Lists are read in argument order, so on a shared DISP the earliest list's VAL is kept.
        For Each lst As IEnumerable In lists
            For Each li As LookupItem In lst
                add(c, li.DISP, li.VAL)
            Next
        Next
        Return c
    End Function
    Private Shared Sub add(ByVal c As Collection, ByVal key As String, ByVal v As String)
        ' The Contains check turns a duplicate key into a silent no-op instead of an error.
        ' Collection keys match case-insensitively.
        If Not c.Contains(key) Then c.Add(v, key)
    End Sub
End Class
