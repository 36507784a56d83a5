' Declares the designer-owned part of an income entry form: the columns for several data grids,
' plus a few private fields for colours and form state. The columns fall into groups by name
' prefix: Jfnj, dbgry, Gpqq, Fgz and Wj. Most groups start with name, ID type and ID number
' columns and end with tax rate, quick deduction, tax due and tax withheld columns. Because the
' class is Partial, other declarations of IncomesInpForm can use these Friend columns and the
' private fields, which live in one shared instance. The DesignerGenerated attribute marks this
' part as maintained by the Windows Forms designer.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class IncomesInpForm
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The Jfnj group has only text box columns: a total, a taxable income and an income base.
    ''' Friend WithEvents lets code anywhere in the assembly reach a column, and lets Handles
    ''' clauses attach to its events.
    ''' </summary>
    Friend WithEvents JfnjGdTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JfnjTaxableIncome As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JfnjIncomeBase As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The dbgry group mixes lower-case names such as dbgry_xm with PascalCase names such as
    ''' DbgryIdType. Both spellings stay as declared, because other code refers to these exact
    ''' names.
    ''' </summary>
    Friend WithEvents dbgry_xm As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' In a combo box column, each cell's value must match an entry in the column's items or data
    ''' source. Otherwise the grid raises its DataError event when the cell is displayed or
    ''' committed.
    ''' </summary>
    Friend WithEvents DbgryIdType As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DbgryIdNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dbgry_cbf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dbgry_ssyfs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dbgry_dycbf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dbgry_jbylj As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The insurance and housing fund columns sit between the dbgry base columns and its special
    ''' deduction total. DbgryDeductionNote follows that total.
    ''' </summary>
    Friend WithEvents DbgryMedicalInsurance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DbgryUnemploymentInsurance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DbgryInjuryInsurance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DbgryHousingFund As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DbgrySpecialDeductionTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DbgryDeductionNote As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dbgry_ynssde As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dbgry_sl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dbgry_sskcs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dbgry_ykjse As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dbgry_sjkjse As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The Gpqq group has only one income column and one monthly total before its taxable amount,
    ''' rate, deduction and tax columns.
    ''' </summary>
    Friend WithEvents GpqqName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GpqqIdType As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents GpqqIdNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GpqqCurrentIncome As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GpqqMonthlyTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gpqq_ynssde As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GpqqTaxRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GpqqQuickDeduction As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GpqqTaxDue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GpqqTaxWithheld As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The Fgz group adds an employer column and two linked combo columns, one for the income item
    ''' and one for its detail. It also has an exemption amount column between tax due and tax
    ''' withheld.
    ''' </summary>
    Friend WithEvents FgzName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FgzIdType As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents FgzIdNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FgzEmployer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FgzIncomeItem As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents FgzItemDetail As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents FgzIncome As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FgzDeductionNote As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FgzEffectiveWithholding As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FgzSpecialDeductionTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fgz_ynssde As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FgzTaxRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FgzQuickDeduction As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FgzTaxDue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FgzExemptionAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FgzTaxWithheld As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The Wj group is the widest. It adds a foreign-national combo, four day-count columns and an
    ''' income source combo.
    ''' </summary>
    Friend WithEvents WjName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjIdType As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents WjIdNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjIsForeignNational As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents WjCurrentYearDays As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjMonthArrivalDays As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjMonthWorkDays As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjPriorYearDays As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjIncomeItem As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents WjIncomeDetail As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents WjIncomeSource As System.Windows.Forms.DataGridViewComboBoxColumn
    ''' <summary>
    ''' Paid totals, insurance totals and supplementary insurance each come as a domestic and a
    ''' foreign column.
    ''' </summary>
    Friend WithEvents WjDomesticPaidTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjForeignPaidTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjDomesticInsuranceTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjForeignInsuranceTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjDomesticSupplementaryInsurance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjForeignSupplementaryInsurance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjInsuranceAndFund As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjHousingFund As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjOtherDeductionItem As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjEffectiveDeductionBalance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjDeductionNote As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjSpecialDeductionTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The deduction method combo and the tax reduction rate and amount come before the Wj taxable
    ''' amount column. WjDeductibleAmount sits between the exemption amount and tax withheld.
    ''' </summary>
    Friend WithEvents WjDeductionMethod As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents WjTaxReductionRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjTaxReductionAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents wj_ynssde As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjTaxRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjQuickDeduction As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjTaxDue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjExemptionAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjDeductibleAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WjTaxWithheld As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Dim at class level declares a Private field. Color is a structure, so each of these colour
    ''' fields is Color.Empty until it is assigned.
    ''' </summary>
    Dim color_zc As Color
    Dim color_sr As Color
    Dim color_mssr As Color
    Dim color_yxkc As Color
    Dim color_kcbz As Color
    Dim color_jxe As Color
    Dim color_se As Color
    Dim color_wjqt As Color
    ''' <summary>
    ''' A Boolean field starts as False, so a newly created form counts as not yet saved.
    ''' </summary>
    Dim isSave As Boolean        '是否保存过
    ''' <summary>
    ''' colorStart starts at 0. As a Short, it holds only values from -32768 to 32767.
    ''' </summary>
    Dim colorStart As Short
    ''' <summary>
    ''' This index starts at 0, which is also the first row's index, so there is no separate
    ''' "nothing selected" value. DataGridView row indexes are Integer, so converting an index above
    ''' 32767 into this Short raises an OverflowException.
    ''' </summary>
    Dim wjSelectRow As Short    '选中行索引

End Class
