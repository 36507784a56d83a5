' Sets up shared temporary record lists, one per income category, fixes the form's display colors
' and starting state in the constructor, and lets other threads run changeWjry on the form's own
' thread.
Imports System.ComponentModel

Partial Public Class IncomesInpForm
    Inherits Form

    ''' <summary>
    ''' Shared, so every IncomesInpForm instance reads and writes these same lists; BindingList
    ''' tells bound controls about changes.
    ''' </summary>
    Public Shared FwjZcgzTempList As New BindingList(Of IncomeDetailRecord)
    Public Shared WjIncomeDetailTempList As New BindingList(Of ForeignTaxpayerIncome)
    Public Shared FwjTzbfTempList As New BindingList(Of GsGzmxFwjBfsr)
    Public Shared fwjNtbcLst_tmp As New BindingList(Of EarlyRetirementCompensation)
    Public Shared fwjJchtLst_tmp As New BindingList(Of TerminationCompensationRecord)
    Public Shared fwjTshyLst_tmp As New BindingList(Of SpecialIndustryIncome)
    Public Shared FwjQnjjTempList As New BindingList(Of AnnualBonusRecord)
    Public Shared FwjZfnjTempList As New BindingList(Of AnnuityWithholdingRecord)
    Public Shared FwjJfnjTempList As New BindingList(Of AnnuityIncomeRecord)
    Public Shared fwjDbgryLst_tmp As New BindingList(Of SalesPackageWageRecord)
    Public Shared FwjGpqqTempList As New BindingList(Of StockOptionExerciseIncome)
    Public Shared fwjFgzLst_tmp As New BindingList(Of NonSalaryIncomeRecord)

    ''' <summary>
    ''' The colors and flags get their values before InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        color_zc = Color.FromArgb(204, 255, 255)
        color_sr = Color.FromArgb(255, 0, 0)
        color_mssr = Color.FromArgb(255, 0, 255)
        color_yxkc = Color.FromArgb(0, 128, 0)
        color_kcbz = Color.FromArgb(204, 153, 255)
        color_jxe = Color.FromArgb(255, 255, 0)
        color_se = Color.FromArgb(0, 204, 255)
        color_wjqt = Color.FromArgb(204, 255, 204)
        isSave = True
        colorStart = 1
        wjSelectRow = -1
        InitializeComponent()
    End Sub

    Public Sub updateWjLst()
        ' Invoke runs changeWjry synchronously on the form's owning thread, blocking the caller,
        ' and throws if the handle doesn't exist yet.
        Me.Invoke(New voidDelegate(AddressOf changeWjry))
    End Sub

#Region "动态生成的列"
    '所得项目

    '基本信息

    '在华天数

    '收入额

    '扣除项目

    '其他列


    '股票期权所得项目
    '基本信息

    '股票期权-行权所得

    '其他列

    '基本信息

    '所得项目

    '收入额

    '其他列

#End Region
End Class
