Partial Public Class constModel
#Region "公用的集合"
    ''' <summary>
    ''' 征收类型
    ''' </summary>
    Public TaxCollectionTypes As Collection

    ''' <summary>
    ''' 所得税项目
    ''' </summary>
    Public DeclarationItems As Collection

    ''' <summary>
    ''' 所得税项目代码
    ''' </summary>
    Public DeclarationItemCodes As Collection
    ''' <summary>
    ''' 所得税项目明细
    ''' </summary>
    Public DeclarationItemDetails As Collection
    ''' <summary>
    ''' 所得税项目明细代码
    ''' </summary>
    Public DeclarationItemDetailCodes As Collection

    ''' <summary>
    ''' A VB Collection indexes from 1. Add with a key already present throws, so each keyed list
    ''' needs unique keys.
    ''' </summary>
    Public IncomeDetailIndicators As Collection

    ''' <summary>
    ''' 国家
    ''' </summary>
    Public _htGj As Collection
    ''' <summary>
    ''' 币种
    ''' </summary>
    Public Remarks As Collection
    ''' <summary>
    ''' 职业
    ''' </summary>
    Public Summaries As Collection
    ''' <summary>
    ''' 学历
    ''' </summary>
    Public _htXl As Collection
    ''' <summary>
    ''' 专业
    ''' </summary>
    Public _htZys As Collection
    ''' <summary>
    ''' 职位
    ''' </summary>
    Public Positions As Collection
    ''' <summary>
    ''' 通用方维护（以适用范围YHLX为键）
    ''' </summary>
    Public _htTF As Collection
    ''' <summary>
    ''' 非定型方（以单据编号CWFADM为键）
    ''' </summary>
    Public _htFDF As Collection

    ''' <summary>
    ''' 收入费用明细字段
    ''' </summary>
    Public IncomeDetailColumns As Collection

    ''' <summary>
    ''' 税收优惠计算方式
    ''' </summary>
    Public DeclarationMethods As Collection

    ''' <summary>
    ''' Declared as Integer, so the deduction standard holds whole numbers only, and it reads 0
    ''' until something assigns it.
    ''' </summary>
    Public DeductionStandard As Integer

    ''' <summary>
    ''' 外方所报纳税期限
    ''' </summary>
    Public _WfbsbQZqx As Collection
    ''' <summary>
    ''' 所有按钮的名称（以按钮ID为键）
    ''' </summary>
    Public _Btn_Nm As Collection
    ''' <summary>
    ''' 支付方式
    ''' </summary>
    Public PaymentMethods As Collection

    ''' <summary>
    ''' 减免优惠原因
    ''' </summary>
    Public ExemptionReasons As Collection


    ''' <summary>
    ''' 行业代码
    ''' </summary>
    Public IndustryDetails As Collection


    ''' <summary>
    ''' None of these collections has an initializer. Each stays Nothing until assigned, and reading
    ''' one before that throws NullReferenceException.
    ''' </summary>
    Public LandUseTypes As Collection
    Public LandAcquisitionMethods As Collection
    Public LandUsePurposes As Collection
    Public PropertyUsages As Collection
    Public ResidentialTaxItems As Collection
    Public PropertyTaxItems As Collection
    Public VehicleTaxItems As Collection  '第一级上级
    Public LandUseTaxItems As Collection   '第二级上级
    Public LandValueAddedTaxItems As Collection '第三级上级
    Public TaxItemRates As Collection   '增值税税率
    Public TaxpayerTypes As Collection
  Public PropertyManagementTypes As Collection  '房产变更类型

    ''' <summary>
    ''' Looking up an absent key in a Collection throws instead of returning Nothing.
    ''' </summary>
    Public PropertyTransferQuantities As Collection '契税税率  '1、商用住房 2、非商用住房 3、其他 4、个人购买

#End Region
End Class
