Partial Class IncomesInpForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IncomesInpForm))
        Me.tabctrl_gzmx = New System.Windows.Forms.TabControl
        Me.tab_fwjzcgz = New System.Windows.Forms.TabPage
        Me.dgv_fwj_zcgz = New System.Windows.Forms.DataGridView
        Me.btn_zcgz_save = New System.Windows.Forms.Button
        Me.tabctl_wjsrmx = New System.Windows.Forms.TabPage
        Me.btn_wjmx_save = New System.Windows.Forms.Button
        Me.dgv_wj_srmx = New DGVRowMergeView.RowMergeView(Me.components)
        Me.tab_tzbf = New System.Windows.Forms.TabPage
        Me.btn_tzbf_save = New System.Windows.Forms.Button
        Me.dgv_fwj_tzbf = New System.Windows.Forms.DataGridView
        Me.tab_ntbc = New System.Windows.Forms.TabPage
        Me.btn_ntbc_save = New System.Windows.Forms.Button
        Me.dgv_fwj_ntbc = New System.Windows.Forms.DataGridView
        Me.tab_jchtbc = New System.Windows.Forms.TabPage
        Me.btn_jcht_save = New System.Windows.Forms.Button
        Me.dgv_fwj_jcht = New System.Windows.Forms.DataGridView
        Me.tab_tshysr = New System.Windows.Forms.TabPage
        Me.btn_tshy_save = New System.Windows.Forms.Button
        Me.dgv_fwj_tshy = New System.Windows.Forms.DataGridView
        Me.tab_qnycxjj = New System.Windows.Forms.TabPage
        Me.btn_qnjj_save = New System.Windows.Forms.Button
        Me.dgv_fwj_qnjj = New System.Windows.Forms.DataGridView
        Me.tab_zfnj = New System.Windows.Forms.TabPage
        Me.btn_zfnj_save = New System.Windows.Forms.Button
        Me.dgv_fwj_zfnj = New System.Windows.Forms.DataGridView
        Me.tab_jfhjnj = New System.Windows.Forms.TabPage
        Me.btn_jfnj_save = New System.Windows.Forms.Button
        Me.dgv_fwj_jfnj = New System.Windows.Forms.DataGridView
        Me.tab_dbgrysr = New System.Windows.Forms.TabPage
        Me.btn_dbgry_save = New System.Windows.Forms.Button
        Me.dgv_fwj_dbgry = New System.Windows.Forms.DataGridView
        Me.tab_gpqqsr = New System.Windows.Forms.TabPage
        Me.btn_gpqq_save = New System.Windows.Forms.Button
        Me.dgv_fwj_gpqq = New System.Windows.Forms.DataGridView
        Me.tab_fgzsr = New System.Windows.Forms.TabPage
        Me.btn_fgz_save = New System.Windows.Forms.Button
        Me.dgv_fwj_fgz = New System.Windows.Forms.DataGridView
        Me.zcgz_xm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_zjlx = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.zcgz_zjhm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_yfgz = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_fqnycxjj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_ysjtbt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_zq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_sybx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_sxyj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_cbznjsr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_qtsr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_zgylj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_ylbxj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_sybxj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_gsbxj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_zfgjj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_qtmssd = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_txfbt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_dsznbt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_cgbz = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_qnf = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_qtbzssd = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_gyjx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_kcbz = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_ynssde = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_sl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_sskcs = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_ykjse = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_pzjmse = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_czyke = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.zcgz_sjkjse = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.bfsr_xm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.bfsr_zjlx = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.bfsr_zjhm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BackPayAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BackPayPayable = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BackPayCumulativeDeduction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BackPayPriorDeduction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BackPayTaxPayable = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BackPayTaxWithheld = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BonusName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BonusIdType = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.BonusIdNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BonusExemption = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BonusAdvanceMethod = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BonusDeduction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BonusTaxBase = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BonusTaxRate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BonusQuickDeduction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BonusTaxPayable = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BonusTaxReduction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BonusTaxWithheld = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WagesName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WagesIdType = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.WagesIdNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WagesOtherExemption = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WagesSocialBase = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WagesBasicPension = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WagesPensionInsurance = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WagesMedicalInsurance = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WagesHousingFund = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.jcht_bcsde = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WagesWorkYears = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WagesCumulativeYears = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WagesDeduction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WagesTaxBase = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WagesTaxRate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WagesQuickDeduction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WagesTaxPayable = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WagesTaxReduction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WagesTaxWithheld = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tshy_xm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tshy_zjlx = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.tshy_zjhm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EstimatedIncomeTotal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EstimatedStandardAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EstimatedCumulativeDeduction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EstimatedTaxableTotal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tshy_kcbz = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tshy_sysljs = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tshy_sl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tshy_sskcs = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tshy_qnynse = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tshy_qnyjse = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tshy_ykjse = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tshy_pzjmse = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tshy_sjkjse = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnualName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnualIdType = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.AnnualIdNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnualYearExemption = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnualPolicyDeduction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnualDeduction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnualExcessDeduction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnualTaxBase = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnualTaxableIncome = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnualTaxRate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnualQuickDeduction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnualTaxPayable = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnualTaxReduction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnualTaxWithheld = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PensionName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PensionIdType = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.PensionIdNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PensionPaymentMethod = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.PensionPaidAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PensionPersonalBalance = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PensionUnpaidAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PensionTaxableIncome = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PensionTaxRate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PensionQuickDeduction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PensionTaxPayable = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PensionTaxWithheld = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnuityName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnuityIdType = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.AnnuityIdNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnuityOtherTotal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnuityUnitPaid = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnuityPersonalPaid = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnuityPaidTotal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnuityUnitTaxableWage = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnuityUnitRatio = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnuityTotalCap = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnuityPersonalPayable = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnuityPriorYearWage = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnuityPriorYearCurrent = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnnuityRatio = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JfnjGdTotal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JfnjTaxableIncome = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JfnjIncomeBase = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dbgry_xm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DbgryIdType = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DbgryIdNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dbgry_cbf = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dbgry_ssyfs = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dbgry_dycbf = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dbgry_jbylj = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DbgryMedicalInsurance = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DbgryUnemploymentInsurance = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DbgryInjuryInsurance = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DbgryHousingFund = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DbgrySpecialDeductionTotal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DbgryDeductionNote = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dbgry_ynssde = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dbgry_sl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dbgry_sskcs = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dbgry_ykjse = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dbgry_sjkjse = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GpqqName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GpqqIdType = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.GpqqIdNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GpqqCurrentIncome = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GpqqMonthlyTotal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.gpqq_ynssde = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GpqqTaxRate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GpqqQuickDeduction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GpqqTaxDue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GpqqTaxWithheld = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FgzName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FgzIdType = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.FgzIdNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FgzEmployer = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FgzIncomeItem = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.FgzItemDetail = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.FgzIncome = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FgzDeductionNote = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FgzEffectiveWithholding = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FgzSpecialDeductionTotal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.fgz_ynssde = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FgzTaxRate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FgzQuickDeduction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FgzTaxDue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FgzExemptionAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FgzTaxWithheld = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjIdType = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.WjIdNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjIsForeignNational = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.WjCurrentYearDays = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjMonthArrivalDays = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjMonthWorkDays = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjPriorYearDays = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjIncomeItem = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.WjIncomeDetail = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.WjIncomeSource = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.WjDomesticPaidTotal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjForeignPaidTotal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjDomesticInsuranceTotal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjForeignInsuranceTotal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjDomesticSupplementaryInsurance = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjForeignSupplementaryInsurance = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjInsuranceAndFund = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjHousingFund = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjOtherDeductionItem = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjEffectiveDeductionBalance = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjDeductionNote = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjSpecialDeductionTotal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjDeductionMethod = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.WjTaxReductionRate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjTaxReductionAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.wj_ynssde = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjTaxRate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjQuickDeduction = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjTaxDue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjExemptionAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjDeductibleAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WjTaxWithheld = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tabctrl_gzmx.SuspendLayout()
        Me.tab_fwjzcgz.SuspendLayout()
        CType(Me.dgv_fwj_zcgz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabctl_wjsrmx.SuspendLayout()
        CType(Me.dgv_wj_srmx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_tzbf.SuspendLayout()
        CType(Me.dgv_fwj_tzbf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_ntbc.SuspendLayout()
        CType(Me.dgv_fwj_ntbc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_jchtbc.SuspendLayout()
        CType(Me.dgv_fwj_jcht, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_tshysr.SuspendLayout()
        CType(Me.dgv_fwj_tshy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_qnycxjj.SuspendLayout()
        CType(Me.dgv_fwj_qnjj, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_zfnj.SuspendLayout()
        CType(Me.dgv_fwj_zfnj, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_jfhjnj.SuspendLayout()
        CType(Me.dgv_fwj_jfnj, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_dbgrysr.SuspendLayout()
        CType(Me.dgv_fwj_dbgry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_gpqqsr.SuspendLayout()
        CType(Me.dgv_fwj_gpqq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_fgzsr.SuspendLayout()
        CType(Me.dgv_fwj_fgz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabctrl_gzmx
        '
        Me.tabctrl_gzmx.Controls.Add(Me.tab_fwjzcgz)
        Me.tabctrl_gzmx.Controls.Add(Me.tabctl_wjsrmx)
        Me.tabctrl_gzmx.Controls.Add(Me.tab_tzbf)
        Me.tabctrl_gzmx.Controls.Add(Me.tab_ntbc)
        Me.tabctrl_gzmx.Controls.Add(Me.tab_jchtbc)
        Me.tabctrl_gzmx.Controls.Add(Me.tab_tshysr)
        Me.tabctrl_gzmx.Controls.Add(Me.tab_qnycxjj)
        Me.tabctrl_gzmx.Controls.Add(Me.tab_zfnj)
        Me.tabctrl_gzmx.Controls.Add(Me.tab_jfhjnj)
        Me.tabctrl_gzmx.Controls.Add(Me.tab_dbgrysr)
        Me.tabctrl_gzmx.Controls.Add(Me.tab_gpqqsr)
        Me.tabctrl_gzmx.Controls.Add(Me.tab_fgzsr)
        Me.tabctrl_gzmx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabctrl_gzmx.Location = New System.Drawing.Point(0, 0)
        Me.tabctrl_gzmx.Name = "tabctrl_gzmx"
        Me.tabctrl_gzmx.SelectedIndex = 0
        Me.tabctrl_gzmx.Size = New System.Drawing.Size(792, 409)
        Me.tabctrl_gzmx.TabIndex = 0
        '
        'tab_fwjzcgz
        '
        Me.tab_fwjzcgz.Controls.Add(Me.dgv_fwj_zcgz)
        Me.tab_fwjzcgz.Controls.Add(Me.btn_zcgz_save)
        Me.tab_fwjzcgz.Location = New System.Drawing.Point(4, 22)
        Me.tab_fwjzcgz.Name = "tab_fwjzcgz"
        Me.tab_fwjzcgz.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_fwjzcgz.Size = New System.Drawing.Size(784, 383)
        Me.tab_fwjzcgz.TabIndex = 0
        Me.tab_fwjzcgz.Text = "正常工资薪金收入"
        Me.tab_fwjzcgz.UseVisualStyleBackColor = True
        '
        'dgv_fwj_zcgz
        '
        Me.dgv_fwj_zcgz.AllowUserToDeleteRows = False
        Me.dgv_fwj_zcgz.AllowUserToResizeRows = False
        Me.dgv_fwj_zcgz.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_fwj_zcgz.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.zcgz_xm, Me.zcgz_zjlx, Me.zcgz_zjhm, Me.zcgz_yfgz, Me.zcgz_fqnycxjj, Me.zcgz_ysjtbt, Me.zcgz_zq, Me.zcgz_sybx, Me.zcgz_sxyj, Me.zcgz_cbznjsr, Me.zcgz_qtsr, Me.zcgz_zgylj, Me.zcgz_ylbxj, Me.zcgz_sybxj, Me.zcgz_gsbxj, Me.zcgz_zfgjj, Me.zcgz_qtmssd, Me.zcgz_txfbt, Me.zcgz_dsznbt, Me.zcgz_cgbz, Me.zcgz_qnf, Me.zcgz_qtbzssd, Me.zcgz_gyjx, Me.zcgz_kcbz, Me.zcgz_ynssde, Me.zcgz_sl, Me.zcgz_sskcs, Me.zcgz_ykjse, Me.zcgz_pzjmse, Me.zcgz_czyke, Me.zcgz_sjkjse})
        Me.dgv_fwj_zcgz.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgv_fwj_zcgz.Location = New System.Drawing.Point(3, 3)
        Me.dgv_fwj_zcgz.Name = "dgv_fwj_zcgz"
        Me.dgv_fwj_zcgz.RowTemplate.Height = 23
        Me.dgv_fwj_zcgz.Size = New System.Drawing.Size(778, 304)
        Me.dgv_fwj_zcgz.TabIndex = 2
        '
        'btn_zcgz_save
        '
        Me.btn_zcgz_save.Location = New System.Drawing.Point(355, 352)
        Me.btn_zcgz_save.Name = "btn_zcgz_save"
        Me.btn_zcgz_save.Size = New System.Drawing.Size(75, 23)
        Me.btn_zcgz_save.TabIndex = 1
        Me.btn_zcgz_save.Text = "保存"
        Me.btn_zcgz_save.UseVisualStyleBackColor = True
        '
        'tabctl_wjsrmx
        '
        Me.tabctl_wjsrmx.Controls.Add(Me.btn_wjmx_save)
        Me.tabctl_wjsrmx.Controls.Add(Me.dgv_wj_srmx)
        Me.tabctl_wjsrmx.Location = New System.Drawing.Point(4, 22)
        Me.tabctl_wjsrmx.Name = "tabctl_wjsrmx"
        Me.tabctl_wjsrmx.Padding = New System.Windows.Forms.Padding(3)
        Me.tabctl_wjsrmx.Size = New System.Drawing.Size(784, 383)
        Me.tabctl_wjsrmx.TabIndex = 1
        Me.tabctl_wjsrmx.Text = "外籍纳税人收入明细"
        Me.tabctl_wjsrmx.UseVisualStyleBackColor = True
        '
        'btn_wjmx_save
        '
        Me.btn_wjmx_save.Location = New System.Drawing.Point(355, 352)
        Me.btn_wjmx_save.Name = "btn_wjmx_save"
        Me.btn_wjmx_save.Size = New System.Drawing.Size(75, 23)
        Me.btn_wjmx_save.TabIndex = 2
        Me.btn_wjmx_save.Text = "保存"
        Me.btn_wjmx_save.UseVisualStyleBackColor = True
        '
        'dgv_wj_srmx
        '
        Me.dgv_wj_srmx.AllowUserToDeleteRows = False
        Me.dgv_wj_srmx.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("SimSun", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_wj_srmx.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgv_wj_srmx.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_wj_srmx.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.WjName, Me.WjIdType, Me.WjIdNumber, Me.WjIsForeignNational, Me.WjCurrentYearDays, Me.WjMonthArrivalDays, Me.WjMonthWorkDays, Me.WjPriorYearDays, Me.WjIncomeItem, Me.WjIncomeDetail, Me.WjIncomeSource, Me.WjDomesticPaidTotal, Me.WjForeignPaidTotal, Me.WjDomesticInsuranceTotal, Me.WjForeignInsuranceTotal, Me.WjDomesticSupplementaryInsurance, Me.WjForeignSupplementaryInsurance, Me.WjInsuranceAndFund, Me.WjHousingFund, Me.WjOtherDeductionItem, Me.WjEffectiveDeductionBalance, Me.WjDeductionNote, Me.WjSpecialDeductionTotal, Me.WjDeductionMethod, Me.WjTaxReductionRate, Me.WjTaxReductionAmount, Me.wj_ynssde, Me.WjTaxRate, Me.WjQuickDeduction, Me.WjTaxDue, Me.WjExemptionAmount, Me.WjDeductibleAmount, Me.WjTaxWithheld})
        Me.dgv_wj_srmx.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgv_wj_srmx.Location = New System.Drawing.Point(3, 3)
        Me.dgv_wj_srmx.MergeColumnHeaderBackColor = System.Drawing.SystemColors.Control
        Me.dgv_wj_srmx.MergeColumnNames = CType(resources.GetObject("dgv_wj_srmx.MergeColumnNames"), System.Collections.Generic.List(Of String))
        Me.dgv_wj_srmx.Name = "dgv_wj_srmx"
        Me.dgv_wj_srmx.RowTemplate.Height = 23
        Me.dgv_wj_srmx.Size = New System.Drawing.Size(778, 328)
        Me.dgv_wj_srmx.TabIndex = 1
        '
        'tab_tzbf
        '
        Me.tab_tzbf.Controls.Add(Me.btn_tzbf_save)
        Me.tab_tzbf.Controls.Add(Me.dgv_fwj_tzbf)
        Me.tab_tzbf.Location = New System.Drawing.Point(4, 22)
        Me.tab_tzbf.Name = "tab_tzbf"
        Me.tab_tzbf.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_tzbf.Size = New System.Drawing.Size(784, 383)
        Me.tab_tzbf.TabIndex = 2
        Me.tab_tzbf.Text = "调资补发工资收入"
        Me.tab_tzbf.UseVisualStyleBackColor = True
        '
        'btn_tzbf_save
        '
        Me.btn_tzbf_save.Location = New System.Drawing.Point(355, 352)
        Me.btn_tzbf_save.Name = "btn_tzbf_save"
        Me.btn_tzbf_save.Size = New System.Drawing.Size(75, 23)
        Me.btn_tzbf_save.TabIndex = 10
        Me.btn_tzbf_save.Text = "保存"
        Me.btn_tzbf_save.UseVisualStyleBackColor = True
        '
        'dgv_fwj_tzbf
        '
        Me.dgv_fwj_tzbf.AllowUserToDeleteRows = False
        Me.dgv_fwj_tzbf.AllowUserToResizeRows = False
        Me.dgv_fwj_tzbf.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_fwj_tzbf.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.bfsr_xm, Me.bfsr_zjlx, Me.bfsr_zjhm, Me.BackPayAmount, Me.BackPayPayable, Me.BackPayCumulativeDeduction, Me.BackPayPriorDeduction, Me.BackPayTaxPayable, Me.BackPayTaxWithheld})
        Me.dgv_fwj_tzbf.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgv_fwj_tzbf.Location = New System.Drawing.Point(3, 3)
        Me.dgv_fwj_tzbf.Name = "dgv_fwj_tzbf"
        Me.dgv_fwj_tzbf.RowTemplate.Height = 23
        Me.dgv_fwj_tzbf.Size = New System.Drawing.Size(778, 325)
        Me.dgv_fwj_tzbf.TabIndex = 0
        '
        'tab_ntbc
        '
        Me.tab_ntbc.Controls.Add(Me.btn_ntbc_save)
        Me.tab_ntbc.Controls.Add(Me.dgv_fwj_ntbc)
        Me.tab_ntbc.Location = New System.Drawing.Point(4, 22)
        Me.tab_ntbc.Name = "tab_ntbc"
        Me.tab_ntbc.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_ntbc.Size = New System.Drawing.Size(784, 383)
        Me.tab_ntbc.TabIndex = 3
        Me.tab_ntbc.Text = "内退一次性补偿"
        Me.tab_ntbc.UseVisualStyleBackColor = True
        '
        'btn_ntbc_save
        '
        Me.btn_ntbc_save.Location = New System.Drawing.Point(344, 340)
        Me.btn_ntbc_save.Name = "btn_ntbc_save"
        Me.btn_ntbc_save.Size = New System.Drawing.Size(75, 23)
        Me.btn_ntbc_save.TabIndex = 1
        Me.btn_ntbc_save.Text = "保存"
        Me.btn_ntbc_save.UseVisualStyleBackColor = True
        '
        'dgv_fwj_ntbc
        '
        Me.dgv_fwj_ntbc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_fwj_ntbc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.BonusName, Me.BonusIdType, Me.BonusIdNumber, Me.BonusExemption, Me.BonusAdvanceMethod, Me.BonusDeduction, Me.BonusTaxBase, Me.BonusTaxRate, Me.BonusQuickDeduction, Me.BonusTaxPayable, Me.BonusTaxReduction, Me.BonusTaxWithheld})
        Me.dgv_fwj_ntbc.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgv_fwj_ntbc.Location = New System.Drawing.Point(3, 3)
        Me.dgv_fwj_ntbc.Name = "dgv_fwj_ntbc"
        Me.dgv_fwj_ntbc.RowTemplate.Height = 23
        Me.dgv_fwj_ntbc.Size = New System.Drawing.Size(778, 288)
        Me.dgv_fwj_ntbc.TabIndex = 0
        '
        'tab_jchtbc
        '
        Me.tab_jchtbc.Controls.Add(Me.btn_jcht_save)
        Me.tab_jchtbc.Controls.Add(Me.dgv_fwj_jcht)
        Me.tab_jchtbc.Location = New System.Drawing.Point(4, 22)
        Me.tab_jchtbc.Name = "tab_jchtbc"
        Me.tab_jchtbc.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_jchtbc.Size = New System.Drawing.Size(784, 383)
        Me.tab_jchtbc.TabIndex = 4
        Me.tab_jchtbc.Text = "解除劳动合同一次性补偿收入"
        Me.tab_jchtbc.UseVisualStyleBackColor = True
        '
        'btn_jcht_save
        '
        Me.btn_jcht_save.Location = New System.Drawing.Point(355, 352)
        Me.btn_jcht_save.Name = "btn_jcht_save"
        Me.btn_jcht_save.Size = New System.Drawing.Size(75, 23)
        Me.btn_jcht_save.TabIndex = 1
        Me.btn_jcht_save.Text = "保存"
        Me.btn_jcht_save.UseVisualStyleBackColor = True
        '
        'dgv_fwj_jcht
        '
        Me.dgv_fwj_jcht.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_fwj_jcht.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.WagesName, Me.WagesIdType, Me.WagesIdNumber, Me.WagesOtherExemption, Me.WagesSocialBase, Me.WagesBasicPension, Me.WagesPensionInsurance, Me.WagesMedicalInsurance, Me.WagesHousingFund, Me.jcht_bcsde, Me.WagesWorkYears, Me.WagesCumulativeYears, Me.WagesDeduction, Me.WagesTaxBase, Me.WagesTaxRate, Me.WagesQuickDeduction, Me.WagesTaxPayable, Me.WagesTaxReduction, Me.WagesTaxWithheld})
        Me.dgv_fwj_jcht.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgv_fwj_jcht.Location = New System.Drawing.Point(3, 3)
        Me.dgv_fwj_jcht.Name = "dgv_fwj_jcht"
        Me.dgv_fwj_jcht.RowTemplate.Height = 23
        Me.dgv_fwj_jcht.Size = New System.Drawing.Size(778, 314)
        Me.dgv_fwj_jcht.TabIndex = 0
        '
        'tab_tshysr
        '
        Me.tab_tshysr.Controls.Add(Me.btn_tshy_save)
        Me.tab_tshysr.Controls.Add(Me.dgv_fwj_tshy)
        Me.tab_tshysr.Location = New System.Drawing.Point(4, 22)
        Me.tab_tshysr.Name = "tab_tshysr"
        Me.tab_tshysr.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_tshysr.Size = New System.Drawing.Size(784, 383)
        Me.tab_tshysr.TabIndex = 5
        Me.tab_tshysr.Text = "特殊行业全年工薪收入汇算"
        Me.tab_tshysr.UseVisualStyleBackColor = True
        '
        'btn_tshy_save
        '
        Me.btn_tshy_save.Location = New System.Drawing.Point(355, 352)
        Me.btn_tshy_save.Name = "btn_tshy_save"
        Me.btn_tshy_save.Size = New System.Drawing.Size(75, 23)
        Me.btn_tshy_save.TabIndex = 1
        Me.btn_tshy_save.Text = "保存"
        Me.btn_tshy_save.UseVisualStyleBackColor = True
        '
        'dgv_fwj_tshy
        '
        Me.dgv_fwj_tshy.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_fwj_tshy.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.tshy_xm, Me.tshy_zjlx, Me.tshy_zjhm, Me.EstimatedIncomeTotal, Me.EstimatedStandardAmount, Me.EstimatedCumulativeDeduction, Me.EstimatedTaxableTotal, Me.tshy_kcbz, Me.tshy_sysljs, Me.tshy_sl, Me.tshy_sskcs, Me.tshy_qnynse, Me.tshy_qnyjse, Me.tshy_ykjse, Me.tshy_pzjmse, Me.tshy_sjkjse})
        Me.dgv_fwj_tshy.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgv_fwj_tshy.Location = New System.Drawing.Point(3, 3)
        Me.dgv_fwj_tshy.Name = "dgv_fwj_tshy"
        Me.dgv_fwj_tshy.RowTemplate.Height = 23
        Me.dgv_fwj_tshy.Size = New System.Drawing.Size(778, 305)
        Me.dgv_fwj_tshy.TabIndex = 0
        '
        'tab_qnycxjj
        '
        Me.tab_qnycxjj.Controls.Add(Me.btn_qnjj_save)
        Me.tab_qnycxjj.Controls.Add(Me.dgv_fwj_qnjj)
        Me.tab_qnycxjj.Location = New System.Drawing.Point(4, 22)
        Me.tab_qnycxjj.Name = "tab_qnycxjj"
        Me.tab_qnycxjj.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_qnycxjj.Size = New System.Drawing.Size(784, 383)
        Me.tab_qnycxjj.TabIndex = 6
        Me.tab_qnycxjj.Text = "全年一次性奖金收入"
        Me.tab_qnycxjj.UseVisualStyleBackColor = True
        '
        'btn_qnjj_save
        '
        Me.btn_qnjj_save.Location = New System.Drawing.Point(355, 354)
        Me.btn_qnjj_save.Name = "btn_qnjj_save"
        Me.btn_qnjj_save.Size = New System.Drawing.Size(75, 23)
        Me.btn_qnjj_save.TabIndex = 1
        Me.btn_qnjj_save.Text = "保存"
        Me.btn_qnjj_save.UseVisualStyleBackColor = True
        '
        'dgv_fwj_qnjj
        '
        Me.dgv_fwj_qnjj.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_fwj_qnjj.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.AnnualName, Me.AnnualIdType, Me.AnnualIdNumber, Me.AnnualYearExemption, Me.AnnualPolicyDeduction, Me.AnnualDeduction, Me.AnnualExcessDeduction, Me.AnnualTaxBase, Me.AnnualTaxableIncome, Me.AnnualTaxRate, Me.AnnualQuickDeduction, Me.AnnualTaxPayable, Me.AnnualTaxReduction, Me.AnnualTaxWithheld})
        Me.dgv_fwj_qnjj.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgv_fwj_qnjj.Location = New System.Drawing.Point(3, 3)
        Me.dgv_fwj_qnjj.Name = "dgv_fwj_qnjj"
        Me.dgv_fwj_qnjj.RowTemplate.Height = 23
        Me.dgv_fwj_qnjj.Size = New System.Drawing.Size(778, 302)
        Me.dgv_fwj_qnjj.TabIndex = 0
        '
        'tab_zfnj
        '
        Me.tab_zfnj.Controls.Add(Me.btn_zfnj_save)
        Me.tab_zfnj.Controls.Add(Me.dgv_fwj_zfnj)
        Me.tab_zfnj.Location = New System.Drawing.Point(4, 22)
        Me.tab_zfnj.Name = "tab_zfnj"
        Me.tab_zfnj.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_zfnj.Size = New System.Drawing.Size(784, 383)
        Me.tab_zfnj.TabIndex = 7
        Me.tab_zfnj.Text = "支付年金扣缴表"
        Me.tab_zfnj.UseVisualStyleBackColor = True
        '
        'btn_zfnj_save
        '
        Me.btn_zfnj_save.Location = New System.Drawing.Point(355, 354)
        Me.btn_zfnj_save.Name = "btn_zfnj_save"
        Me.btn_zfnj_save.Size = New System.Drawing.Size(75, 23)
        Me.btn_zfnj_save.TabIndex = 1
        Me.btn_zfnj_save.Text = "保存"
        Me.btn_zfnj_save.UseVisualStyleBackColor = True
        '
        'dgv_fwj_zfnj
        '
        Me.dgv_fwj_zfnj.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_fwj_zfnj.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PensionName, Me.PensionIdType, Me.PensionIdNumber, Me.PensionPaymentMethod, Me.PensionPaidAmount, Me.PensionPersonalBalance, Me.PensionUnpaidAmount, Me.PensionTaxableIncome, Me.PensionTaxRate, Me.PensionQuickDeduction, Me.PensionTaxPayable, Me.PensionTaxWithheld})
        Me.dgv_fwj_zfnj.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgv_fwj_zfnj.Location = New System.Drawing.Point(3, 3)
        Me.dgv_fwj_zfnj.Name = "dgv_fwj_zfnj"
        Me.dgv_fwj_zfnj.RowTemplate.Height = 23
        Me.dgv_fwj_zfnj.Size = New System.Drawing.Size(778, 335)
        Me.dgv_fwj_zfnj.TabIndex = 0
        '
        'tab_jfhjnj
        '
        Me.tab_jfhjnj.Controls.Add(Me.btn_jfnj_save)
        Me.tab_jfhjnj.Controls.Add(Me.dgv_fwj_jfnj)
        Me.tab_jfhjnj.Location = New System.Drawing.Point(4, 22)
        Me.tab_jfhjnj.Name = "tab_jfhjnj"
        Me.tab_jfhjnj.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_jfhjnj.Size = New System.Drawing.Size(784, 383)
        Me.tab_jfhjnj.TabIndex = 8
        Me.tab_jfhjnj.Text = "缴费环节年金收入"
        Me.tab_jfhjnj.UseVisualStyleBackColor = True
        '
        'btn_jfnj_save
        '
        Me.btn_jfnj_save.Location = New System.Drawing.Point(388, 354)
        Me.btn_jfnj_save.Name = "btn_jfnj_save"
        Me.btn_jfnj_save.Size = New System.Drawing.Size(75, 23)
        Me.btn_jfnj_save.TabIndex = 1
        Me.btn_jfnj_save.Text = "保存"
        Me.btn_jfnj_save.UseVisualStyleBackColor = True
        '
        'dgv_fwj_jfnj
        '
        Me.dgv_fwj_jfnj.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_fwj_jfnj.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.AnnuityName, Me.AnnuityIdType, Me.AnnuityIdNumber, Me.AnnuityOtherTotal, Me.AnnuityUnitPaid, Me.AnnuityPersonalPaid, Me.AnnuityPaidTotal, Me.AnnuityUnitTaxableWage, Me.AnnuityUnitRatio, Me.AnnuityTotalCap, Me.AnnuityPersonalPayable, Me.AnnuityPriorYearWage, Me.AnnuityPriorYearCurrent, Me.AnnuityRatio, Me.JfnjGdTotal, Me.JfnjTaxableIncome, Me.JfnjIncomeBase})
        Me.dgv_fwj_jfnj.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgv_fwj_jfnj.Location = New System.Drawing.Point(3, 3)
        Me.dgv_fwj_jfnj.Name = "dgv_fwj_jfnj"
        Me.dgv_fwj_jfnj.RowTemplate.Height = 23
        Me.dgv_fwj_jfnj.Size = New System.Drawing.Size(778, 319)
        Me.dgv_fwj_jfnj.TabIndex = 0
        '
        'tab_dbgrysr
        '
        Me.tab_dbgrysr.Controls.Add(Me.btn_dbgry_save)
        Me.tab_dbgrysr.Controls.Add(Me.dgv_fwj_dbgry)
        Me.tab_dbgrysr.Location = New System.Drawing.Point(4, 22)
        Me.tab_dbgrysr.Name = "tab_dbgrysr"
        Me.tab_dbgrysr.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_dbgrysr.Size = New System.Drawing.Size(784, 383)
        Me.tab_dbgrysr.TabIndex = 9
        Me.tab_dbgrysr.Text = "实行销售费用大包干人员月工资薪金收入预缴"
        Me.tab_dbgrysr.UseVisualStyleBackColor = True
        '
        'btn_dbgry_save
        '
        Me.btn_dbgry_save.Location = New System.Drawing.Point(355, 354)
        Me.btn_dbgry_save.Name = "btn_dbgry_save"
        Me.btn_dbgry_save.Size = New System.Drawing.Size(75, 23)
        Me.btn_dbgry_save.TabIndex = 1
        Me.btn_dbgry_save.Text = "保存"
        Me.btn_dbgry_save.UseVisualStyleBackColor = True
        '
        'dgv_fwj_dbgry
        '
        Me.dgv_fwj_dbgry.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_fwj_dbgry.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dbgry_xm, Me.DbgryIdType, Me.DbgryIdNumber, Me.dbgry_cbf, Me.dbgry_ssyfs, Me.dbgry_dycbf, Me.dbgry_jbylj, Me.DbgryMedicalInsurance, Me.DbgryUnemploymentInsurance, Me.DbgryInjuryInsurance, Me.DbgryHousingFund, Me.DbgrySpecialDeductionTotal, Me.DbgryDeductionNote, Me.dbgry_ynssde, Me.dbgry_sl, Me.dbgry_sskcs, Me.dbgry_ykjse, Me.dbgry_sjkjse})
        Me.dgv_fwj_dbgry.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgv_fwj_dbgry.Location = New System.Drawing.Point(3, 3)
        Me.dgv_fwj_dbgry.Name = "dgv_fwj_dbgry"
        Me.dgv_fwj_dbgry.RowTemplate.Height = 23
        Me.dgv_fwj_dbgry.Size = New System.Drawing.Size(778, 310)
        Me.dgv_fwj_dbgry.TabIndex = 0
        '
        'tab_gpqqsr
        '
        Me.tab_gpqqsr.Controls.Add(Me.btn_gpqq_save)
        Me.tab_gpqqsr.Controls.Add(Me.dgv_fwj_gpqq)
        Me.tab_gpqqsr.Location = New System.Drawing.Point(4, 22)
        Me.tab_gpqqsr.Name = "tab_gpqqsr"
        Me.tab_gpqqsr.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_gpqqsr.Size = New System.Drawing.Size(784, 383)
        Me.tab_gpqqsr.TabIndex = 10
        Me.tab_gpqqsr.Text = "股票期权行权收入"
        Me.tab_gpqqsr.UseVisualStyleBackColor = True
        '
        'btn_gpqq_save
        '
        Me.btn_gpqq_save.Location = New System.Drawing.Point(355, 347)
        Me.btn_gpqq_save.Name = "btn_gpqq_save"
        Me.btn_gpqq_save.Size = New System.Drawing.Size(75, 23)
        Me.btn_gpqq_save.TabIndex = 1
        Me.btn_gpqq_save.Text = "保存"
        Me.btn_gpqq_save.UseVisualStyleBackColor = True
        '
        'dgv_fwj_gpqq
        '
        Me.dgv_fwj_gpqq.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_fwj_gpqq.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GpqqName, Me.GpqqIdType, Me.GpqqIdNumber, Me.GpqqCurrentIncome, Me.GpqqMonthlyTotal, Me.gpqq_ynssde, Me.GpqqTaxRate, Me.GpqqQuickDeduction, Me.GpqqTaxDue, Me.GpqqTaxWithheld})
        Me.dgv_fwj_gpqq.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgv_fwj_gpqq.Location = New System.Drawing.Point(3, 3)
        Me.dgv_fwj_gpqq.Name = "dgv_fwj_gpqq"
        Me.dgv_fwj_gpqq.RowTemplate.Height = 23
        Me.dgv_fwj_gpqq.Size = New System.Drawing.Size(778, 298)
        Me.dgv_fwj_gpqq.TabIndex = 0
        '
        'tab_fgzsr
        '
        Me.tab_fgzsr.Controls.Add(Me.btn_fgz_save)
        Me.tab_fgzsr.Controls.Add(Me.dgv_fwj_fgz)
        Me.tab_fgzsr.Location = New System.Drawing.Point(4, 22)
        Me.tab_fgzsr.Name = "tab_fgzsr"
        Me.tab_fgzsr.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_fgzsr.Size = New System.Drawing.Size(784, 383)
        Me.tab_fgzsr.TabIndex = 11
        Me.tab_fgzsr.Text = "非工资薪金收入"
        Me.tab_fgzsr.UseVisualStyleBackColor = True
        '
        'btn_fgz_save
        '
        Me.btn_fgz_save.Location = New System.Drawing.Point(355, 350)
        Me.btn_fgz_save.Name = "btn_fgz_save"
        Me.btn_fgz_save.Size = New System.Drawing.Size(75, 23)
        Me.btn_fgz_save.TabIndex = 1
        Me.btn_fgz_save.Text = "保存"
        Me.btn_fgz_save.UseVisualStyleBackColor = True
        '
        'dgv_fwj_fgz
        '
        Me.dgv_fwj_fgz.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_fwj_fgz.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FgzName, Me.FgzIdType, Me.FgzIdNumber, Me.FgzEmployer, Me.FgzIncomeItem, Me.FgzItemDetail, Me.FgzIncome, Me.FgzDeductionNote, Me.FgzEffectiveWithholding, Me.FgzSpecialDeductionTotal, Me.fgz_ynssde, Me.FgzTaxRate, Me.FgzQuickDeduction, Me.FgzTaxDue, Me.FgzExemptionAmount, Me.FgzTaxWithheld})
        Me.dgv_fwj_fgz.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgv_fwj_fgz.Location = New System.Drawing.Point(3, 3)
        Me.dgv_fwj_fgz.Name = "dgv_fwj_fgz"
        Me.dgv_fwj_fgz.RowTemplate.Height = 23
        Me.dgv_fwj_fgz.Size = New System.Drawing.Size(778, 310)
        Me.dgv_fwj_fgz.TabIndex = 0
        '
        'zcgz_xm
        '
        Me.zcgz_xm.DataPropertyName = "PersonName"
        Me.zcgz_xm.HeaderText = "姓名"
        Me.zcgz_xm.MaxInputLength = 40
        Me.zcgz_xm.Name = "zcgz_xm"
        Me.zcgz_xm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_zjlx
        '
        Me.zcgz_zjlx.DataPropertyName = "IdType"
        Me.zcgz_zjlx.HeaderText = "证件类型"
        Me.zcgz_zjlx.Name = "zcgz_zjlx"
        Me.zcgz_zjlx.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'zcgz_zjhm
        '
        Me.zcgz_zjhm.DataPropertyName = "IdNumber"
        Me.zcgz_zjhm.HeaderText = "证件号码"
        Me.zcgz_zjhm.MaxInputLength = 100
        Me.zcgz_zjhm.Name = "zcgz_zjhm"
        Me.zcgz_zjhm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_yfgz
        '
        Me.zcgz_yfgz.DataPropertyName = "PayableSalary"
        Me.zcgz_yfgz.HeaderText = "工资表内应发"
        Me.zcgz_yfgz.MaxInputLength = 19
        Me.zcgz_yfgz.Name = "zcgz_yfgz"
        Me.zcgz_yfgz.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_fqnycxjj
        '
        Me.zcgz_fqnycxjj.DataPropertyName = "OccupationalAnnuity"
        Me.zcgz_fqnycxjj.HeaderText = "非全年一次性奖金"
        Me.zcgz_fqnycxjj.MaxInputLength = 19
        Me.zcgz_fqnycxjj.Name = "zcgz_fqnycxjj"
        Me.zcgz_fqnycxjj.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_ysjtbt
        '
        Me.zcgz_ysjtbt.DataPropertyName = "TransportAllowance"
        Me.zcgz_ysjtbt.HeaderText = "工资表外应税津贴补贴"
        Me.zcgz_ysjtbt.MaxInputLength = 19
        Me.zcgz_ysjtbt.Name = "zcgz_ysjtbt"
        Me.zcgz_ysjtbt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_zq
        '
        Me.zcgz_zq.DataPropertyName = "BondIncome"
        Me.zcgz_zq.HeaderText = "实物、有价证券"
        Me.zcgz_zq.MaxInputLength = 19
        Me.zcgz_zq.Name = "zcgz_zq"
        Me.zcgz_zq.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_sybx
        '
        Me.zcgz_sybx.DataPropertyName = "UnemploymentInsurance"
        Me.zcgz_sybx.HeaderText = "商业保险"
        Me.zcgz_sybx.MaxInputLength = 19
        Me.zcgz_sybx.Name = "zcgz_sybx"
        Me.zcgz_sybx.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_sxyj
        '
        Me.zcgz_sxyj.DataPropertyName = "SalesCommission"
        Me.zcgz_sxyj.HeaderText = "单位为个人缴付的四险一金"
        Me.zcgz_sxyj.MaxInputLength = 19
        Me.zcgz_sxyj.Name = "zcgz_sxyj"
        Me.zcgz_sxyj.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_cbznjsr
        '
        Me.zcgz_cbznjsr.DataPropertyName = "BusinessTravelAllowance"
        Me.zcgz_cbznjsr.HeaderText = "超标准年金收入(缴费环节年金收入)"
        Me.zcgz_cbznjsr.MaxInputLength = 19
        Me.zcgz_cbznjsr.Name = "zcgz_cbznjsr"
        Me.zcgz_cbznjsr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_qtsr
        '
        Me.zcgz_qtsr.DataPropertyName = "OtherIncome"
        Me.zcgz_qtsr.HeaderText = "其他收入"
        Me.zcgz_qtsr.MaxInputLength = 19
        Me.zcgz_qtsr.Name = "zcgz_qtsr"
        Me.zcgz_qtsr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_zgylj
        '
        Me.zcgz_zgylj.DataPropertyName = "EmployeePensionFund"
        Me.zcgz_zgylj.HeaderText = "职工养老保险基金"
        Me.zcgz_zgylj.MaxInputLength = 19
        Me.zcgz_zgylj.Name = "zcgz_zgylj"
        Me.zcgz_zgylj.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_ylbxj
        '
        Me.zcgz_ylbxj.DataPropertyName = "ExemptMedicalInsurance"
        Me.zcgz_ylbxj.HeaderText = "医疗保险基金"
        Me.zcgz_ylbxj.MaxInputLength = 19
        Me.zcgz_ylbxj.Name = "zcgz_ylbxj"
        Me.zcgz_ylbxj.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_sybxj
        '
        Me.zcgz_sybxj.DataPropertyName = "ExemptUnemploymentInsurance"
        Me.zcgz_sybxj.HeaderText = "失业保险基金"
        Me.zcgz_sybxj.MaxInputLength = 19
        Me.zcgz_sybxj.Name = "zcgz_sybxj"
        Me.zcgz_sybxj.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_gsbxj
        '
        Me.zcgz_gsbxj.DataPropertyName = "WorkInjuryInsuranceFund"
        Me.zcgz_gsbxj.HeaderText = "工伤保险基金"
        Me.zcgz_gsbxj.MaxInputLength = 19
        Me.zcgz_gsbxj.Name = "zcgz_gsbxj"
        Me.zcgz_gsbxj.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_zfgjj
        '
        Me.zcgz_zfgjj.DataPropertyName = "HousingFundPersonal"
        Me.zcgz_zfgjj.HeaderText = "住房公积金"
        Me.zcgz_zfgjj.MaxInputLength = 19
        Me.zcgz_zfgjj.Name = "zcgz_zfgjj"
        Me.zcgz_zfgjj.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_qtmssd
        '
        Me.zcgz_qtmssd.DataPropertyName = "OtherExemptIncome"
        Me.zcgz_qtmssd.HeaderText = "其他免税所得"
        Me.zcgz_qtmssd.MaxInputLength = 19
        Me.zcgz_qtmssd.Name = "zcgz_qtmssd"
        '
        'zcgz_txfbt
        '
        Me.zcgz_txfbt.DataPropertyName = "EarlyRetirementAllowance"
        Me.zcgz_txfbt.HeaderText = "通讯费补贴"
        Me.zcgz_txfbt.MaxInputLength = 19
        Me.zcgz_txfbt.Name = "zcgz_txfbt"
        Me.zcgz_txfbt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_dsznbt
        '
        Me.zcgz_dsznbt.DataPropertyName = "OnlyChildAllowance"
        Me.zcgz_dsznbt.HeaderText = "独生子女补贴"
        Me.zcgz_dsznbt.MaxInputLength = 19
        Me.zcgz_dsznbt.Name = "zcgz_dsznbt"
        Me.zcgz_dsznbt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_cgbz
        '
        Me.zcgz_cgbz.DataPropertyName = "AchievementBonus"
        Me.zcgz_cgbz.HeaderText = "车改补助"
        Me.zcgz_cgbz.MaxInputLength = 19
        Me.zcgz_cgbz.Name = "zcgz_cgbz"
        Me.zcgz_cgbz.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_qnf
        '
        Me.zcgz_qnf.DataPropertyName = "AnnualBonus"
        Me.zcgz_qnf.HeaderText = "取暖费"
        Me.zcgz_qnf.MaxInputLength = 19
        Me.zcgz_qnf.Name = "zcgz_qnf"
        Me.zcgz_qnf.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_qtbzssd
        '
        Me.zcgz_qtbzssd.DataPropertyName = "OtherSubsidyExempt"
        Me.zcgz_qtbzssd.HeaderText = "其他不征税所得"
        Me.zcgz_qtbzssd.MaxInputLength = 19
        Me.zcgz_qtbzssd.Name = "zcgz_qtbzssd"
        Me.zcgz_qtbzssd.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_gyjx
        '
        Me.zcgz_gyjx.DataPropertyName = "SpecialDeduction"
        Me.zcgz_gyjx.HeaderText = "通过非赢利性机构/国家机关的公益性捐赠额"
        Me.zcgz_gyjx.MaxInputLength = 19
        Me.zcgz_gyjx.Name = "zcgz_gyjx"
        Me.zcgz_gyjx.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_kcbz
        '
        Me.zcgz_kcbz.DataPropertyName = "DeductionStandard"
        Me.zcgz_kcbz.HeaderText = "工资薪金法定扣除标准"
        Me.zcgz_kcbz.MaxInputLength = 19
        Me.zcgz_kcbz.Name = "zcgz_kcbz"
        Me.zcgz_kcbz.ReadOnly = True
        Me.zcgz_kcbz.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_ynssde
        '
        Me.zcgz_ynssde.DataPropertyName = "YNSSDE"
        Me.zcgz_ynssde.HeaderText = "应纳税所得额"
        Me.zcgz_ynssde.MaxInputLength = 19
        Me.zcgz_ynssde.Name = "zcgz_ynssde"
        Me.zcgz_ynssde.ReadOnly = True
        Me.zcgz_ynssde.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_sl
        '
        Me.zcgz_sl.DataPropertyName = "TaxRate"
        Me.zcgz_sl.HeaderText = "税率"
        Me.zcgz_sl.MaxInputLength = 19
        Me.zcgz_sl.Name = "zcgz_sl"
        Me.zcgz_sl.ReadOnly = True
        Me.zcgz_sl.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_sskcs
        '
        Me.zcgz_sskcs.DataPropertyName = "QuickDeduction"
        Me.zcgz_sskcs.HeaderText = "速算扣除数"
        Me.zcgz_sskcs.MaxInputLength = 19
        Me.zcgz_sskcs.Name = "zcgz_sskcs"
        Me.zcgz_sskcs.ReadOnly = True
        Me.zcgz_sskcs.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_ykjse
        '
        Me.zcgz_ykjse.DataPropertyName = "WithholdingAmount"
        Me.zcgz_ykjse.HeaderText = "应扣缴税额"
        Me.zcgz_ykjse.MaxInputLength = 19
        Me.zcgz_ykjse.Name = "zcgz_ykjse"
        Me.zcgz_ykjse.ReadOnly = True
        Me.zcgz_ykjse.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_pzjmse
        '
        Me.zcgz_pzjmse.DataPropertyName = "TaxExemptionAmount"
        Me.zcgz_pzjmse.HeaderText = "批准减免税额"
        Me.zcgz_pzjmse.MaxInputLength = 19
        Me.zcgz_pzjmse.Name = "zcgz_pzjmse"
        Me.zcgz_pzjmse.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_czyke
        '
        Me.zcgz_czyke.DataPropertyName = "PriorWithheldAmount"
        Me.zcgz_czyke.HeaderText = "财政已扣额"
        Me.zcgz_czyke.MaxInputLength = 19
        Me.zcgz_czyke.Name = "zcgz_czyke"
        Me.zcgz_czyke.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'zcgz_sjkjse
        '
        Me.zcgz_sjkjse.DataPropertyName = "ActualWithholdingAmount"
        Me.zcgz_sjkjse.HeaderText = "实际扣缴税额"
        Me.zcgz_sjkjse.MaxInputLength = 19
        Me.zcgz_sjkjse.Name = "zcgz_sjkjse"
        Me.zcgz_sjkjse.ReadOnly = True
        Me.zcgz_sjkjse.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'bfsr_xm
        '
        Me.bfsr_xm.DataPropertyName = "XM"
        Me.bfsr_xm.HeaderText = "姓名"
        Me.bfsr_xm.MaxInputLength = 40
        Me.bfsr_xm.Name = "bfsr_xm"
        Me.bfsr_xm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'bfsr_zjlx
        '
        Me.bfsr_zjlx.DataPropertyName = "ZJLX"
        Me.bfsr_zjlx.HeaderText = "证照类型"
        Me.bfsr_zjlx.Name = "bfsr_zjlx"
        Me.bfsr_zjlx.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'bfsr_zjhm
        '
        Me.bfsr_zjhm.DataPropertyName = "ZJHM"
        Me.bfsr_zjhm.HeaderText = "证照号码"
        Me.bfsr_zjhm.MaxInputLength = 100
        Me.bfsr_zjhm.Name = "bfsr_zjhm"
        Me.bfsr_zjhm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BackPayAmount
        '
        Me.BackPayAmount.DataPropertyName = "BFE"
        Me.BackPayAmount.HeaderText = "补发额"
        Me.BackPayAmount.MaxInputLength = 19
        Me.BackPayAmount.Name = "bfsr_bfe"
        Me.BackPayAmount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BackPayPayable
        '
        Me.BackPayPayable.DataPropertyName = "BFYFS"
        Me.BackPayPayable.HeaderText = "补发月份数"
        Me.BackPayPayable.MaxInputLength = 19
        Me.BackPayPayable.Name = "bfsr_bfyfs"
        Me.BackPayPayable.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BackPayCumulativeDeduction
        '
        Me.BackPayCumulativeDeduction.DataPropertyName = "BFHGYYJSK"
        Me.BackPayCumulativeDeduction.HeaderText = "补发后各月应缴纳税款合计"
        Me.BackPayCumulativeDeduction.MaxInputLength = 19
        Me.BackPayCumulativeDeduction.Name = "bfsr_bfhgyyjsk"
        Me.BackPayCumulativeDeduction.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BackPayPriorDeduction
        '
        Me.BackPayPriorDeduction.DataPropertyName = "BFQGYYJSK"
        Me.BackPayPriorDeduction.HeaderText = "补发前各月已缴纳税款合计"
        Me.BackPayPriorDeduction.MaxInputLength = 19
        Me.BackPayPriorDeduction.Name = "bfsr_bfqgyyjsk"
        Me.BackPayPriorDeduction.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BackPayTaxPayable
        '
        Me.BackPayTaxPayable.DataPropertyName = "YKJSE"
        Me.BackPayTaxPayable.HeaderText = "应扣缴税额"
        Me.BackPayTaxPayable.MaxInputLength = 19
        Me.BackPayTaxPayable.Name = "bfsr_ykjse"
        Me.BackPayTaxPayable.ReadOnly = True
        Me.BackPayTaxPayable.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BackPayTaxWithheld
        '
        Me.BackPayTaxWithheld.DataPropertyName = "SJKJSE"
        Me.BackPayTaxWithheld.HeaderText = "实际扣缴税额"
        Me.BackPayTaxWithheld.MaxInputLength = 19
        Me.BackPayTaxWithheld.Name = "bfsr_sjkjse"
        Me.BackPayTaxWithheld.ReadOnly = True
        Me.BackPayTaxWithheld.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BonusName
        '
        Me.BonusName.DataPropertyName = "PersonName"
        Me.BonusName.HeaderText = "姓名"
        Me.BonusName.MaxInputLength = 40
        Me.BonusName.Name = "ntbc_xm"
        Me.BonusName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BonusIdType
        '
        Me.BonusIdType.DataPropertyName = "IdType"
        Me.BonusIdType.HeaderText = "证照类型"
        Me.BonusIdType.Name = "ntbc_zjlx"
        Me.BonusIdType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BonusIdType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'BonusIdNumber
        '
        Me.BonusIdNumber.DataPropertyName = "IdNumber"
        Me.BonusIdNumber.HeaderText = "证件号码"
        Me.BonusIdNumber.MaxInputLength = 100
        Me.BonusIdNumber.Name = "ntbc_zjhm"
        Me.BonusIdNumber.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BonusExemption
        '
        Me.BonusExemption.DataPropertyName = "CompensationAmount"
        Me.BonusExemption.HeaderText = "内退一次性补偿额"
        Me.BonusExemption.MaxInputLength = 19
        Me.BonusExemption.Name = "ntbc_ycxbce"
        Me.BonusExemption.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BonusAdvanceMethod
        '
        Me.BonusAdvanceMethod.DataPropertyName = "EarlyMonths"
        Me.BonusAdvanceMethod.HeaderText = "办理提前退休手续至法定退休年龄的实际月份数"
        Me.BonusAdvanceMethod.MaxInputLength = 19
        Me.BonusAdvanceMethod.Name = "ntbc_tqtxyfs"
        Me.BonusAdvanceMethod.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BonusDeduction
        '
        Me.BonusDeduction.DataPropertyName = "DeductionStandard"
        Me.BonusDeduction.HeaderText = "工资薪金法定扣除标准"
        Me.BonusDeduction.MaxInputLength = 19
        Me.BonusDeduction.Name = "ntbc_kcbz"
        Me.BonusDeduction.ReadOnly = True
        Me.BonusDeduction.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BonusTaxBase
        '
        Me.BonusTaxBase.DataPropertyName = "TaxableIncome"
        Me.BonusTaxBase.HeaderText = "确定适用税率的基数"
        Me.BonusTaxBase.MaxInputLength = 19
        Me.BonusTaxBase.Name = "ntbc_sysljs"
        Me.BonusTaxBase.ReadOnly = True
        Me.BonusTaxBase.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BonusTaxRate
        '
        Me.BonusTaxRate.DataPropertyName = "TaxRate"
        Me.BonusTaxRate.HeaderText = "税率"
        Me.BonusTaxRate.MaxInputLength = 19
        Me.BonusTaxRate.Name = "ntbc_sl"
        Me.BonusTaxRate.ReadOnly = True
        Me.BonusTaxRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BonusQuickDeduction
        '
        Me.BonusQuickDeduction.DataPropertyName = "QuickDeduction"
        Me.BonusQuickDeduction.HeaderText = "速算扣除数"
        Me.BonusQuickDeduction.MaxInputLength = 19
        Me.BonusQuickDeduction.Name = "ntbc_sskcs"
        Me.BonusQuickDeduction.ReadOnly = True
        Me.BonusQuickDeduction.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BonusTaxPayable
        '
        Me.BonusTaxPayable.DataPropertyName = "PayableTax"
        Me.BonusTaxPayable.HeaderText = "应扣缴税额"
        Me.BonusTaxPayable.MaxInputLength = 19
        Me.BonusTaxPayable.Name = "ntbc_ykjse"
        Me.BonusTaxPayable.ReadOnly = True
        Me.BonusTaxPayable.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BonusTaxReduction
        '
        Me.BonusTaxReduction.DataPropertyName = "ApprovedReduction"
        Me.BonusTaxReduction.HeaderText = "批准减免税额"
        Me.BonusTaxReduction.MaxInputLength = 19
        Me.BonusTaxReduction.Name = "ntbc_pzjmse"
        Me.BonusTaxReduction.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BonusTaxWithheld
        '
        Me.BonusTaxWithheld.DataPropertyName = "ActualTax"
        Me.BonusTaxWithheld.HeaderText = "实际扣缴税额"
        Me.BonusTaxWithheld.MaxInputLength = 19
        Me.BonusTaxWithheld.Name = "ntbc_sjkjse"
        Me.BonusTaxWithheld.ReadOnly = True
        Me.BonusTaxWithheld.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WagesName
        '
        Me.WagesName.DataPropertyName = "PersonName"
        Me.WagesName.HeaderText = "姓名"
        Me.WagesName.MaxInputLength = 40
        Me.WagesName.Name = "jcht_xm"
        Me.WagesName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WagesIdType
        '
        Me.WagesIdType.DataPropertyName = "IdType"
        Me.WagesIdType.HeaderText = "证件类型"
        Me.WagesIdType.Name = "jcht_zjlx"
        Me.WagesIdType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'WagesIdNumber
        '
        Me.WagesIdNumber.DataPropertyName = "IdNumber"
        Me.WagesIdNumber.HeaderText = "证件号码"
        Me.WagesIdNumber.MaxInputLength = 100
        Me.WagesIdNumber.Name = "jcht_zjhm"
        Me.WagesIdNumber.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WagesOtherExemption
        '
        Me.WagesOtherExemption.DataPropertyName = "TotalIncome"
        Me.WagesOtherExemption.HeaderText = "一次性补偿收入"
        Me.WagesOtherExemption.MaxInputLength = 19
        Me.WagesOtherExemption.Name = "jcht_ycxbc"
        '
        'WagesSocialBase
        '
        Me.WagesSocialBase.DataPropertyName = "LastYearAverageSalary"
        Me.WagesSocialBase.HeaderText = "当地统计部门公布的上年企业职工年平均工资×3"
        Me.WagesSocialBase.MaxInputLength = 19
        Me.WagesSocialBase.Name = "jcht_snpjgz"
        Me.WagesSocialBase.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WagesBasicPension
        '
        Me.WagesBasicPension.DataPropertyName = "PensionInsurance"
        Me.WagesBasicPension.HeaderText = "取得补偿时实际缴纳的基本养老保险金"
        Me.WagesBasicPension.MaxInputLength = 19
        Me.WagesBasicPension.Name = "jcht_sjjnyl"
        Me.WagesBasicPension.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WagesPensionInsurance
        '
        Me.WagesPensionInsurance.DataPropertyName = "MedicalInsurance"
        Me.WagesPensionInsurance.HeaderText = "取得补偿时实际缴纳的基本医疗保险金"
        Me.WagesPensionInsurance.MaxInputLength = 19
        Me.WagesPensionInsurance.Name = "jcht_sjjnylbx"
        Me.WagesPensionInsurance.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WagesMedicalInsurance
        '
        Me.WagesMedicalInsurance.DataPropertyName = "UnemploymentInsurance"
        Me.WagesMedicalInsurance.HeaderText = "取得补偿时实际缴纳的失业保险金"
        Me.WagesMedicalInsurance.MaxInputLength = 19
        Me.WagesMedicalInsurance.Name = "jcht_sjjnsybx"
        Me.WagesMedicalInsurance.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WagesHousingFund
        '
        Me.WagesHousingFund.DataPropertyName = "HousingFund"
        Me.WagesHousingFund.HeaderText = "取得补偿时实际缴纳的失住房公积金"
        Me.WagesHousingFund.MaxInputLength = 19
        Me.WagesHousingFund.Name = "jcht_sjjnzfgjj"
        Me.WagesHousingFund.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'jcht_bcsde
        '
        Me.jcht_bcsde.DataPropertyName = "BCSDE"
        Me.jcht_bcsde.HeaderText = "补偿所得"
        Me.jcht_bcsde.MaxInputLength = 19
        Me.jcht_bcsde.Name = "jcht_bcsde"
        Me.jcht_bcsde.ReadOnly = True
        Me.jcht_bcsde.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WagesWorkYears
        '
        Me.WagesWorkYears.DataPropertyName = "WorkYears"
        Me.WagesWorkYears.HeaderText = "实际工作年限"
        Me.WagesWorkYears.MaxInputLength = 19
        Me.WagesWorkYears.Name = "jcht_sjgznx"
        Me.WagesWorkYears.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WagesCumulativeYears
        '
        Me.WagesCumulativeYears.DataPropertyName = "CalculationWorkYears"
        Me.WagesCumulativeYears.HeaderText = "法定参与计税的工作年限"
        Me.WagesCumulativeYears.MaxInputLength = 3
        Me.WagesCumulativeYears.Name = "jcht_cyjsgznx"
        Me.WagesCumulativeYears.ReadOnly = True
        Me.WagesCumulativeYears.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WagesDeduction
        '
        Me.WagesDeduction.DataPropertyName = "DeductionStandard"
        Me.WagesDeduction.HeaderText = "工资薪金法定扣除标准"
        Me.WagesDeduction.MaxInputLength = 19
        Me.WagesDeduction.Name = "jcht_kcbz"
        Me.WagesDeduction.ReadOnly = True
        Me.WagesDeduction.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WagesTaxBase
        '
        Me.WagesTaxBase.DataPropertyName = "MonthlyTaxableIncome"
        Me.WagesTaxBase.HeaderText = "确定适用税率的基数"
        Me.WagesTaxBase.MaxInputLength = 19
        Me.WagesTaxBase.Name = "jcht_sysljs"
        Me.WagesTaxBase.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WagesTaxRate
        '
        Me.WagesTaxRate.DataPropertyName = "TaxRate"
        Me.WagesTaxRate.HeaderText = "税率"
        Me.WagesTaxRate.MaxInputLength = 19
        Me.WagesTaxRate.Name = "jcht_sl"
        Me.WagesTaxRate.ReadOnly = True
        Me.WagesTaxRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WagesQuickDeduction
        '
        Me.WagesQuickDeduction.DataPropertyName = "QuickDeduction"
        Me.WagesQuickDeduction.HeaderText = "速算扣除数"
        Me.WagesQuickDeduction.MaxInputLength = 19
        Me.WagesQuickDeduction.Name = "jcht_sskcs"
        Me.WagesQuickDeduction.ReadOnly = True
        Me.WagesQuickDeduction.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WagesTaxPayable
        '
        Me.WagesTaxPayable.DataPropertyName = "TaxPayable"
        Me.WagesTaxPayable.HeaderText = "应扣缴税额"
        Me.WagesTaxPayable.MaxInputLength = 19
        Me.WagesTaxPayable.Name = "jcht_ykjse"
        Me.WagesTaxPayable.ReadOnly = True
        Me.WagesTaxPayable.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WagesTaxReduction
        '
        Me.WagesTaxReduction.DataPropertyName = "ApprovedReduction"
        Me.WagesTaxReduction.HeaderText = "批准减免税额"
        Me.WagesTaxReduction.MaxInputLength = 19
        Me.WagesTaxReduction.Name = "jcht_pzjmse"
        Me.WagesTaxReduction.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WagesTaxWithheld
        '
        Me.WagesTaxWithheld.DataPropertyName = "ActualTaxPayable"
        Me.WagesTaxWithheld.HeaderText = "实际扣缴税额"
        Me.WagesTaxWithheld.MaxInputLength = 19
        Me.WagesTaxWithheld.Name = "jcht_sjkjse"
        Me.WagesTaxWithheld.ReadOnly = True
        Me.WagesTaxWithheld.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tshy_xm
        '
        Me.tshy_xm.DataPropertyName = "PersonName"
        Me.tshy_xm.HeaderText = "姓名"
        Me.tshy_xm.MaxInputLength = 40
        Me.tshy_xm.Name = "tshy_xm"
        Me.tshy_xm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tshy_zjlx
        '
        Me.tshy_zjlx.DataPropertyName = "IdType"
        Me.tshy_zjlx.HeaderText = "证照类型"
        Me.tshy_zjlx.Name = "tshy_zjlx"
        Me.tshy_zjlx.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'tshy_zjhm
        '
        Me.tshy_zjhm.DataPropertyName = "IdNumber"
        Me.tshy_zjhm.HeaderText = "证照号码"
        Me.tshy_zjhm.MaxInputLength = 100
        Me.tshy_zjhm.Name = "tshy_zjhm"
        Me.tshy_zjhm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'EstimatedIncomeTotal
        '
        Me.EstimatedIncomeTotal.DataPropertyName = "ExpectedIncomeTotal"
        Me.EstimatedIncomeTotal.HeaderText = "预缴期间收入汇总数"
        Me.EstimatedIncomeTotal.MaxInputLength = 19
        Me.EstimatedIncomeTotal.Name = "tshy_yjsrhz"
        Me.EstimatedIncomeTotal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'EstimatedStandardAmount
        '
        Me.EstimatedStandardAmount.DataPropertyName = "ExpectedTaxFreeIncome"
        Me.EstimatedStandardAmount.HeaderText = "预缴期间不征税所得汇总数"
        Me.EstimatedStandardAmount.MaxInputLength = 19
        Me.EstimatedStandardAmount.Name = "tshy_yjbzshz"
        Me.EstimatedStandardAmount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'EstimatedCumulativeDeduction
        '
        Me.EstimatedCumulativeDeduction.DataPropertyName = "ExpectedDeductionTotal"
        Me.EstimatedCumulativeDeduction.HeaderText = "预缴期间准予扣除的捐赠额汇总"
        Me.EstimatedCumulativeDeduction.MaxInputLength = 19
        Me.EstimatedCumulativeDeduction.Name = "tshy_yjkcjzhz"
        Me.EstimatedCumulativeDeduction.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'EstimatedTaxableTotal
        '
        Me.EstimatedTaxableTotal.DataPropertyName = "ExpectedTaxableIncome"
        Me.EstimatedTaxableTotal.HeaderText = "预缴期间应纳税所得汇总"
        Me.EstimatedTaxableTotal.MaxInputLength = 19
        Me.EstimatedTaxableTotal.Name = "tshy_yjynssdehz"
        Me.EstimatedTaxableTotal.ReadOnly = True
        Me.EstimatedTaxableTotal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tshy_kcbz
        '
        Me.tshy_kcbz.DataPropertyName = "DeductionStandard"
        Me.tshy_kcbz.HeaderText = "工资薪金法定扣除标准"
        Me.tshy_kcbz.MaxInputLength = 19
        Me.tshy_kcbz.Name = "tshy_kcbz"
        Me.tshy_kcbz.ReadOnly = True
        Me.tshy_kcbz.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tshy_sysljs
        '
        Me.tshy_sysljs.DataPropertyName = "CumulativeTaxableIncome"
        Me.tshy_sysljs.HeaderText = "确定适用税率的基数"
        Me.tshy_sysljs.MaxInputLength = 19
        Me.tshy_sysljs.Name = "tshy_sysljs"
        Me.tshy_sysljs.ReadOnly = True
        Me.tshy_sysljs.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tshy_sl
        '
        Me.tshy_sl.DataPropertyName = "TaxRate"
        Me.tshy_sl.HeaderText = "税率"
        Me.tshy_sl.MaxInputLength = 19
        Me.tshy_sl.Name = "tshy_sl"
        Me.tshy_sl.ReadOnly = True
        Me.tshy_sl.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tshy_sskcs
        '
        Me.tshy_sskcs.DataPropertyName = "QuickDeduction"
        Me.tshy_sskcs.HeaderText = "速算扣除数"
        Me.tshy_sskcs.MaxInputLength = 19
        Me.tshy_sskcs.Name = "tshy_sskcs"
        Me.tshy_sskcs.ReadOnly = True
        Me.tshy_sskcs.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tshy_qnynse
        '
        Me.tshy_qnynse.DataPropertyName = "AnnualTaxDue"
        Me.tshy_qnynse.HeaderText = "全年应纳税额"
        Me.tshy_qnynse.MaxInputLength = 19
        Me.tshy_qnynse.Name = "tshy_qnynse"
        Me.tshy_qnynse.ReadOnly = True
        Me.tshy_qnynse.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tshy_qnyjse
        '
        Me.tshy_qnyjse.DataPropertyName = "AnnualTaxPaid"
        Me.tshy_qnyjse.HeaderText = "全年已预缴税额"
        Me.tshy_qnyjse.MaxInputLength = 19
        Me.tshy_qnyjse.Name = "tshy_qnyjse"
        Me.tshy_qnyjse.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tshy_ykjse
        '
        Me.tshy_ykjse.DataPropertyName = "TaxDifference"
        Me.tshy_ykjse.HeaderText = "应扣缴税额"
        Me.tshy_ykjse.MaxInputLength = 19
        Me.tshy_ykjse.Name = "tshy_ykjse"
        Me.tshy_ykjse.ReadOnly = True
        Me.tshy_ykjse.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tshy_pzjmse
        '
        Me.tshy_pzjmse.DataPropertyName = "ReliefAmount"
        Me.tshy_pzjmse.HeaderText = "批准减免税额"
        Me.tshy_pzjmse.MaxInputLength = 19
        Me.tshy_pzjmse.Name = "tshy_pzjmse"
        Me.tshy_pzjmse.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tshy_sjkjse
        '
        Me.tshy_sjkjse.DataPropertyName = "WithheldTaxAmount"
        Me.tshy_sjkjse.HeaderText = "实际扣缴税额"
        Me.tshy_sjkjse.MaxInputLength = 19
        Me.tshy_sjkjse.Name = "tshy_sjkjse"
        Me.tshy_sjkjse.ReadOnly = True
        Me.tshy_sjkjse.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnualName
        '
        Me.AnnualName.DataPropertyName = "PersonName"
        Me.AnnualName.HeaderText = "姓名"
        Me.AnnualName.MaxInputLength = 40
        Me.AnnualName.Name = "qnjj_xm"
        Me.AnnualName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnualIdType
        '
        Me.AnnualIdType.DataPropertyName = "IdType"
        Me.AnnualIdType.HeaderText = "证件类型"
        Me.AnnualIdType.Name = "qnjj_zjlx"
        Me.AnnualIdType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'AnnualIdNumber
        '
        Me.AnnualIdNumber.DataPropertyName = "IdNumber"
        Me.AnnualIdNumber.HeaderText = "证件号码"
        Me.AnnualIdNumber.MaxInputLength = 100
        Me.AnnualIdNumber.Name = "qnjj_zjhm"
        Me.AnnualIdNumber.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnualYearExemption
        '
        Me.AnnualYearExemption.DataPropertyName = "AnnualBonus"
        Me.AnnualYearExemption.HeaderText = "全年一次性奖金"
        Me.AnnualYearExemption.MaxInputLength = 19
        Me.AnnualYearExemption.Name = "qnjj_qnycxjj"
        Me.AnnualYearExemption.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnualPolicyDeduction
        '
        Me.AnnualPolicyDeduction.DataPropertyName = "MonthlyTaxableSalary"
        Me.AnnualPolicyDeduction.HeaderText = "当月正常工资薪金所得"
        Me.AnnualPolicyDeduction.MaxInputLength = 19
        Me.AnnualPolicyDeduction.Name = "qnjj_dyzcgz"
        Me.AnnualPolicyDeduction.ReadOnly = True
        Me.AnnualPolicyDeduction.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnualDeduction
        '
        Me.AnnualDeduction.DataPropertyName = "DeductionStandard"
        Me.AnnualDeduction.HeaderText = "工资薪金法定扣除标准"
        Me.AnnualDeduction.MaxInputLength = 19
        Me.AnnualDeduction.Name = "qnjj_kcbz"
        Me.AnnualDeduction.ReadOnly = True
        Me.AnnualDeduction.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnualExcessDeduction
        '
        Me.AnnualExcessDeduction.DataPropertyName = "ExcessOverDeduction"
        Me.AnnualExcessDeduction.FillWeight = 140.0!
        Me.AnnualExcessDeduction.HeaderText = "当月正常工资薪金所得减法定扣除标准的差额(差额如为零或正数时则必须填写为零)"
        Me.AnnualExcessDeduction.MaxInputLength = 19
        Me.AnnualExcessDeduction.Name = "qnjj_gzykcbzce"
        Me.AnnualExcessDeduction.ReadOnly = True
        Me.AnnualExcessDeduction.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.AnnualExcessDeduction.Width = 140
        '
        'AnnualTaxBase
        '
        Me.AnnualTaxBase.DataPropertyName = "MonthlyTaxableAmount"
        Me.AnnualTaxBase.FillWeight = 140.0!
        Me.AnnualTaxBase.HeaderText = "确定税率的基数(如此项为负数则应纳税所得额\税率\速算扣除数\应扣缴税额\已扣缴税额均必须填写零)"
        Me.AnnualTaxBase.MaxInputLength = 19
        Me.AnnualTaxBase.Name = "qnjj_qdsljs"
        Me.AnnualTaxBase.ReadOnly = True
        Me.AnnualTaxBase.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.AnnualTaxBase.Width = 140
        '
        'AnnualTaxableIncome
        '
        Me.AnnualTaxableIncome.DataPropertyName = "YNSSDE"
        Me.AnnualTaxableIncome.HeaderText = "应纳税所得额"
        Me.AnnualTaxableIncome.MaxInputLength = 19
        Me.AnnualTaxableIncome.Name = "qnjj_ynssde"
        Me.AnnualTaxableIncome.ReadOnly = True
        Me.AnnualTaxableIncome.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnualTaxRate
        '
        Me.AnnualTaxRate.DataPropertyName = "TaxRate"
        Me.AnnualTaxRate.HeaderText = "税率(按照""确定税率的基数""所查找的税率)"
        Me.AnnualTaxRate.MaxInputLength = 19
        Me.AnnualTaxRate.Name = "qnjj_sl"
        Me.AnnualTaxRate.ReadOnly = True
        Me.AnnualTaxRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnualQuickDeduction
        '
        Me.AnnualQuickDeduction.DataPropertyName = "QuickDeduction"
        Me.AnnualQuickDeduction.HeaderText = "速算扣除数(按照""确定税率的基数""所查找的税率)"
        Me.AnnualQuickDeduction.MaxInputLength = 19
        Me.AnnualQuickDeduction.Name = "qnjj_sskcs"
        Me.AnnualQuickDeduction.ReadOnly = True
        Me.AnnualQuickDeduction.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnualTaxPayable
        '
        Me.AnnualTaxPayable.DataPropertyName = "TaxPayable"
        Me.AnnualTaxPayable.HeaderText = "应扣缴税额"
        Me.AnnualTaxPayable.MaxInputLength = 19
        Me.AnnualTaxPayable.Name = "qnjj_ykjse"
        Me.AnnualTaxPayable.ReadOnly = True
        Me.AnnualTaxPayable.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnualTaxReduction
        '
        Me.AnnualTaxReduction.DataPropertyName = "ReliefAmount"
        Me.AnnualTaxReduction.HeaderText = "批准减免税额"
        Me.AnnualTaxReduction.MaxInputLength = 19
        Me.AnnualTaxReduction.Name = "qnjj_pzjmse"
        Me.AnnualTaxReduction.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnualTaxWithheld
        '
        Me.AnnualTaxWithheld.DataPropertyName = "ActualWithheldTax"
        Me.AnnualTaxWithheld.HeaderText = "实际扣缴税额"
        Me.AnnualTaxWithheld.MaxInputLength = 19
        Me.AnnualTaxWithheld.Name = "qnjj_sjkjse"
        Me.AnnualTaxWithheld.ReadOnly = True
        Me.AnnualTaxWithheld.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PensionName
        '
        Me.PensionName.DataPropertyName = "PersonName"
        Me.PensionName.HeaderText = "姓名"
        Me.PensionName.MaxInputLength = 40
        Me.PensionName.Name = "zfnj_xm"
        Me.PensionName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PensionIdType
        '
        Me.PensionIdType.DataPropertyName = "IdType"
        Me.PensionIdType.HeaderText = "证件类型"
        Me.PensionIdType.Name = "zfnj_zjlx"
        Me.PensionIdType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'PensionIdNumber
        '
        Me.PensionIdNumber.DataPropertyName = "IdNumber"
        Me.PensionIdNumber.HeaderText = "证件号码"
        Me.PensionIdNumber.MaxInputLength = 100
        Me.PensionIdNumber.Name = "zfnj_zjhm"
        Me.PensionIdNumber.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PensionPaymentMethod
        '
        Me.PensionPaymentMethod.DataPropertyName = "PaymentMode"
        Me.PensionPaymentMethod.HeaderText = "支付方式"
        Me.PensionPaymentMethod.Name = "zfnj_zffs"
        Me.PensionPaymentMethod.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'PensionPaidAmount
        '
        Me.PensionPaidAmount.DataPropertyName = "PaymentAmount"
        Me.PensionPaidAmount.HeaderText = "支付金额"
        Me.PensionPaidAmount.MaxInputLength = 19
        Me.PensionPaidAmount.Name = "zfnj_zfje"
        Me.PensionPaidAmount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PensionPersonalBalance
        '
        Me.PensionPersonalBalance.DataPropertyName = "PersonalAccountBalance"
        Me.PensionPersonalBalance.HeaderText = "个人帐户余额"
        Me.PensionPersonalBalance.MaxInputLength = 19
        Me.PensionPersonalBalance.Name = "zfnj_grzhye"
        Me.PensionPersonalBalance.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PensionUnpaidAmount
        '
        Me.PensionUnpaidAmount.DataPropertyName = "UntaxedAnnuityAmount"
        Me.PensionUnpaidAmount.HeaderText = "完税年金金额"
        Me.PensionUnpaidAmount.MaxInputLength = 19
        Me.PensionUnpaidAmount.Name = "zfnj_wsnjje"
        Me.PensionUnpaidAmount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PensionTaxableIncome
        '
        Me.PensionTaxableIncome.DataPropertyName = "YNSSDE"
        Me.PensionTaxableIncome.HeaderText = "年金应纳税所得额"
        Me.PensionTaxableIncome.MaxInputLength = 19
        Me.PensionTaxableIncome.Name = "zfnj_ynssde"
        Me.PensionTaxableIncome.ReadOnly = True
        Me.PensionTaxableIncome.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PensionTaxRate
        '
        Me.PensionTaxRate.DataPropertyName = "TaxRate"
        Me.PensionTaxRate.HeaderText = "税率"
        Me.PensionTaxRate.MaxInputLength = 19
        Me.PensionTaxRate.Name = "zfnj_sl"
        Me.PensionTaxRate.ReadOnly = True
        Me.PensionTaxRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PensionQuickDeduction
        '
        Me.PensionQuickDeduction.DataPropertyName = "QuickDeduction"
        Me.PensionQuickDeduction.HeaderText = "速算扣除数"
        Me.PensionQuickDeduction.MaxInputLength = 19
        Me.PensionQuickDeduction.Name = "zfnj_sskcs"
        Me.PensionQuickDeduction.ReadOnly = True
        Me.PensionQuickDeduction.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PensionTaxPayable
        '
        Me.PensionTaxPayable.DataPropertyName = "YNSE"
        Me.PensionTaxPayable.HeaderText = "应纳税额"
        Me.PensionTaxPayable.MaxInputLength = 19
        Me.PensionTaxPayable.Name = "zfnj_ynse"
        Me.PensionTaxPayable.ReadOnly = True
        Me.PensionTaxPayable.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PensionTaxWithheld
        '
        Me.PensionTaxWithheld.DataPropertyName = "ActualTaxableAmount"
        Me.PensionTaxWithheld.HeaderText = "实际扣缴税额"
        Me.PensionTaxWithheld.MaxInputLength = 19
        Me.PensionTaxWithheld.Name = "zfnj_sjkjse"
        Me.PensionTaxWithheld.ReadOnly = True
        Me.PensionTaxWithheld.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnuityName
        '
        Me.AnnuityName.DataPropertyName = "Name"
        Me.AnnuityName.HeaderText = "姓名"
        Me.AnnuityName.MaxInputLength = 40
        Me.AnnuityName.Name = "jfnj_xm"
        Me.AnnuityName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnuityIdType
        '
        Me.AnnuityIdType.DataPropertyName = "IdType"
        Me.AnnuityIdType.HeaderText = "证件类型"
        Me.AnnuityIdType.Name = "jfnj_zjlx"
        Me.AnnuityIdType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'AnnuityIdNumber
        '
        Me.AnnuityIdNumber.DataPropertyName = "IdNumber"
        Me.AnnuityIdNumber.HeaderText = "证件号码"
        Me.AnnuityIdNumber.MaxInputLength = 100
        Me.AnnuityIdNumber.Name = "jfnj_zjhm"
        Me.AnnuityIdNumber.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnuityOtherTotal
        '
        Me.AnnuityOtherTotal.DataPropertyName = "OtherStaffAnnuity"
        Me.AnnuityOtherTotal.HeaderText = "本期单位为全体职工缴纳年金总额"
        Me.AnnuityOtherTotal.MaxInputLength = 19
        Me.AnnuityOtherTotal.Name = "jfnj_qtzgnjze"
        Me.AnnuityOtherTotal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnuityUnitPaid
        '
        Me.AnnuityUnitPaid.DataPropertyName = "EmployerAnnuity"
        Me.AnnuityUnitPaid.HeaderText = "单位为该职工个人缴纳年金金额"
        Me.AnnuityUnitPaid.MaxInputLength = 19
        Me.AnnuityUnitPaid.Name = "jfnj_DWJNNJ"
        Me.AnnuityUnitPaid.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnuityPersonalPaid
        '
        Me.AnnuityPersonalPaid.DataPropertyName = "EmployeePaidAnnuity"
        Me.AnnuityPersonalPaid.HeaderText = "个人缴付年金"
        Me.AnnuityPersonalPaid.MaxInputLength = 19
        Me.AnnuityPersonalPaid.Name = "jfnj_grjfnj"
        Me.AnnuityPersonalPaid.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnuityPaidTotal
        '
        Me.AnnuityPaidTotal.DataPropertyName = "AnnuityPaymentTotal"
        Me.AnnuityPaidTotal.HeaderText = "合计"
        Me.AnnuityPaidTotal.MaxInputLength = 19
        Me.AnnuityPaidTotal.Name = "jfnj_jfnjhj"
        Me.AnnuityPaidTotal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnuityUnitTaxableWage
        '
        Me.AnnuityUnitTaxableWage.DataPropertyName = "EmployerPriorYearSalary"
        Me.AnnuityUnitTaxableWage.HeaderText = "本单位上年度缴费工资基数"
        Me.AnnuityUnitTaxableWage.MaxInputLength = 19
        Me.AnnuityUnitTaxableWage.Name = "jfnj_dwsndgzjs"
        Me.AnnuityUnitTaxableWage.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnuityUnitRatio
        '
        Me.AnnuityUnitRatio.DataPropertyName = "FixedContributionRate"
        Me.AnnuityUnitRatio.HeaderText = "国家规定缴费比例(%)"
        Me.AnnuityUnitRatio.MaxInputLength = 19
        Me.AnnuityUnitRatio.Name = "jfnj_gdjfbl"
        Me.AnnuityUnitRatio.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnuityTotalCap
        '
        Me.AnnuityTotalCap.DataPropertyName = "AnnuityStandardAmount"
        Me.AnnuityTotalCap.HeaderText = "单位按国家规定标准缴付年金总额"
        Me.AnnuityTotalCap.MaxInputLength = 19
        Me.AnnuityTotalCap.Name = "jfnj_abzjfnjze"
        Me.AnnuityTotalCap.ReadOnly = True
        Me.AnnuityTotalCap.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnuityPersonalPayable
        '
        Me.AnnuityPersonalPayable.DataPropertyName = "PersonalAnnuityShare"
        Me.AnnuityPersonalPayable.HeaderText = "职工个人应缴纳个人所得税的年金分摊金额"
        Me.AnnuityPersonalPayable.MaxInputLength = 19
        Me.AnnuityPersonalPayable.Name = "jfnj_grnjftje"
        Me.AnnuityPersonalPayable.ReadOnly = True
        Me.AnnuityPersonalPayable.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnuityPriorYearWage
        '
        Me.AnnuityPriorYearWage.DataPropertyName = "PriorYearSalary"
        Me.AnnuityPriorYearWage.HeaderText = "上年度本人缴费工资基数"
        Me.AnnuityPriorYearWage.MaxInputLength = 19
        Me.AnnuityPriorYearWage.Name = "jfnj_sndbrgzjs"
        Me.AnnuityPriorYearWage.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnuityPriorYearCurrent
        '
        Me.AnnuityPriorYearCurrent.DataPropertyName = "CurrentYearSalary"
        Me.AnnuityPriorYearCurrent.HeaderText = "本地区上一年度职工月平均工资*3"
        Me.AnnuityPriorYearCurrent.MaxInputLength = 19
        Me.AnnuityPriorYearCurrent.Name = "jfnj_sndbdqgz"
        Me.AnnuityPriorYearCurrent.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AnnuityRatio
        '
        Me.AnnuityRatio.DataPropertyName = "AnnuityContributionRate"
        Me.AnnuityRatio.HeaderText = "国家规定个人缴付年金比例(%)"
        Me.AnnuityRatio.MaxInputLength = 19
        Me.AnnuityRatio.Name = "jfnj_gdjfnjbl"
        Me.AnnuityRatio.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JfnjGdTotal
        '
        Me.JfnjGdTotal.DataPropertyName = "AnnuityContributionCeiling"
        Me.JfnjGdTotal.HeaderText = "国家规定个人缴付年金标准额"
        Me.JfnjGdTotal.MaxInputLength = 19
        Me.JfnjGdTotal.Name = "jfnj_gdjfnjbze"
        Me.JfnjGdTotal.ReadOnly = True
        Me.JfnjGdTotal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JfnjTaxableIncome
        '
        Me.JfnjTaxableIncome.DataPropertyName = "AnnuityTaxableAmount"
        Me.JfnjTaxableIncome.HeaderText = "个人交付年金的应纳税所得额"
        Me.JfnjTaxableIncome.MaxInputLength = 19
        Me.JfnjTaxableIncome.Name = "jfnj_jfnjynssde"
        Me.JfnjTaxableIncome.ReadOnly = True
        Me.JfnjTaxableIncome.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JfnjIncomeBase
        '
        Me.JfnjIncomeBase.DataPropertyName = "ExcessAnnuityIncome"
        Me.JfnjIncomeBase.HeaderText = "超标准年金收入"
        Me.JfnjIncomeBase.MaxInputLength = 19
        Me.JfnjIncomeBase.Name = "jfnj_cbznjsr"
        Me.JfnjIncomeBase.ReadOnly = True
        Me.JfnjIncomeBase.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dbgry_xm
        '
        Me.dbgry_xm.DataPropertyName = "PersonName"
        Me.dbgry_xm.HeaderText = "姓名"
        Me.dbgry_xm.MaxInputLength = 40
        Me.dbgry_xm.Name = "dbgry_xm"
        Me.dbgry_xm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DbgryIdType
        '
        Me.DbgryIdType.DataPropertyName = "IdType"
        Me.DbgryIdType.HeaderText = "证件类型"
        Me.DbgryIdType.Name = "dbgry_zjlx"
        Me.DbgryIdType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DbgryIdNumber
        '
        Me.DbgryIdNumber.DataPropertyName = "IdNumber"
        Me.DbgryIdNumber.HeaderText = "证件号码"
        Me.DbgryIdNumber.MaxInputLength = 100
        Me.DbgryIdNumber.Name = "dbgry_zjhm"
        Me.DbgryIdNumber.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dbgry_cbf
        '
        Me.dbgry_cbf.DataPropertyName = "CostFee"
        Me.dbgry_cbf.HeaderText = "承包费"
        Me.dbgry_cbf.MaxInputLength = 19
        Me.dbgry_cbf.Name = "dbgry_cbf"
        Me.dbgry_cbf.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dbgry_ssyfs
        '
        Me.dbgry_ssyfs.DataPropertyName = "SSYFS"
        Me.dbgry_ssyfs.HeaderText = "所属月份数"
        Me.dbgry_ssyfs.MaxInputLength = 19
        Me.dbgry_ssyfs.Name = "dbgry_ssyfs"
        Me.dbgry_ssyfs.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dbgry_dycbf
        '
        Me.dbgry_dycbf.DataPropertyName = "IncomeAmount"
        Me.dbgry_dycbf.HeaderText = "当月承包费"
        Me.dbgry_dycbf.MaxInputLength = 19
        Me.dbgry_dycbf.Name = "dbgry_dycbf"
        Me.dbgry_dycbf.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dbgry_jbylj
        '
        Me.dbgry_jbylj.DataPropertyName = "BasicPensionInsurance"
        Me.dbgry_jbylj.HeaderText = "基本养老保险金"
        Me.dbgry_jbylj.MaxInputLength = 19
        Me.dbgry_jbylj.Name = "dbgry_jbylj"
        Me.dbgry_jbylj.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DbgryMedicalInsurance
        '
        Me.DbgryMedicalInsurance.DataPropertyName = "MedicalInsurance"
        Me.DbgryMedicalInsurance.HeaderText = "基本医疗保险金"
        Me.DbgryMedicalInsurance.MaxInputLength = 19
        Me.DbgryMedicalInsurance.Name = "dbgry_ylbxj"
        Me.DbgryMedicalInsurance.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DbgryUnemploymentInsurance
        '
        Me.DbgryUnemploymentInsurance.DataPropertyName = "UnemploymentInsurance"
        Me.DbgryUnemploymentInsurance.HeaderText = "失业保险金"
        Me.DbgryUnemploymentInsurance.MaxInputLength = 19
        Me.DbgryUnemploymentInsurance.Name = "dbgry_sybxj"
        Me.DbgryUnemploymentInsurance.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DbgryInjuryInsurance
        '
        Me.DbgryInjuryInsurance.DataPropertyName = "WorkInjuryInsurance"
        Me.DbgryInjuryInsurance.HeaderText = "工伤保险基金"
        Me.DbgryInjuryInsurance.MaxInputLength = 19
        Me.DbgryInjuryInsurance.Name = "dbgry_gsbxj"
        Me.DbgryInjuryInsurance.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DbgryHousingFund
        '
        Me.DbgryHousingFund.DataPropertyName = "HousingFund"
        Me.DbgryHousingFund.HeaderText = "住房公积金"
        Me.DbgryHousingFund.MaxInputLength = 19
        Me.DbgryHousingFund.Name = "dbgry_zfgjj"
        Me.DbgryHousingFund.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DbgrySpecialDeductionTotal
        '
        Me.DbgrySpecialDeductionTotal.DataPropertyName = "SpecialDeductionTotal"
        Me.DbgrySpecialDeductionTotal.HeaderText = "通过非赢利性机构/国家机关的公益性捐赠额"
        Me.DbgrySpecialDeductionTotal.MaxInputLength = 19
        Me.DbgrySpecialDeductionTotal.Name = "dbgry_gyxjze"
        Me.DbgrySpecialDeductionTotal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DbgryDeductionNote
        '
        Me.DbgryDeductionNote.DataPropertyName = "DeductionStandard"
        Me.DbgryDeductionNote.HeaderText = "工资薪金法定扣除标准"
        Me.DbgryDeductionNote.MaxInputLength = 19
        Me.DbgryDeductionNote.Name = "dbgry_kcbz"
        Me.DbgryDeductionNote.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dbgry_ynssde
        '
        Me.dbgry_ynssde.DataPropertyName = "YNSSDE"
        Me.dbgry_ynssde.HeaderText = "应纳税所得额"
        Me.dbgry_ynssde.MaxInputLength = 19
        Me.dbgry_ynssde.Name = "dbgry_ynssde"
        Me.dbgry_ynssde.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dbgry_sl
        '
        Me.dbgry_sl.DataPropertyName = "TaxRate"
        Me.dbgry_sl.HeaderText = "税率"
        Me.dbgry_sl.MaxInputLength = 19
        Me.dbgry_sl.Name = "dbgry_sl"
        Me.dbgry_sl.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dbgry_sskcs
        '
        Me.dbgry_sskcs.DataPropertyName = "QuickDeduction"
        Me.dbgry_sskcs.HeaderText = "速算扣除数"
        Me.dbgry_sskcs.MaxInputLength = 19
        Me.dbgry_sskcs.Name = "dbgry_sskcs"
        Me.dbgry_sskcs.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dbgry_ykjse
        '
        Me.dbgry_ykjse.DataPropertyName = "WithheldTax"
        Me.dbgry_ykjse.HeaderText = "应扣缴税额"
        Me.dbgry_ykjse.MaxInputLength = 19
        Me.dbgry_ykjse.Name = "dbgry_ykjse"
        Me.dbgry_ykjse.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dbgry_sjkjse
        '
        Me.dbgry_sjkjse.DataPropertyName = "ActualWithheldTax"
        Me.dbgry_sjkjse.HeaderText = "实际扣缴税额"
        Me.dbgry_sjkjse.MaxInputLength = 19
        Me.dbgry_sjkjse.Name = "dbgry_sjkjse"
        Me.dbgry_sjkjse.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GpqqName
        '
        Me.GpqqName.DataPropertyName = "Name"
        Me.GpqqName.HeaderText = "姓名"
        Me.GpqqName.MaxInputLength = 40
        Me.GpqqName.Name = "gpqq_xm"
        Me.GpqqName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GpqqIdType
        '
        Me.GpqqIdType.DataPropertyName = "IdType"
        Me.GpqqIdType.HeaderText = "证件类型"
        Me.GpqqIdType.Name = "gpqq_zjlx"
        Me.GpqqIdType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'GpqqIdNumber
        '
        Me.GpqqIdNumber.DataPropertyName = "IdNumber"
        Me.GpqqIdNumber.HeaderText = "证件号码"
        Me.GpqqIdNumber.MaxInputLength = 100
        Me.GpqqIdNumber.Name = "gpqq_zjhm"
        Me.GpqqIdNumber.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GpqqCurrentIncome
        '
        Me.GpqqCurrentIncome.DataPropertyName = "ExerciseIncome"
        Me.GpqqCurrentIncome.HeaderText = "行权收入"
        Me.GpqqCurrentIncome.MaxInputLength = 19
        Me.GpqqCurrentIncome.Name = "gpqq_xqsr"
        Me.GpqqCurrentIncome.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GpqqMonthlyTotal
        '
        Me.GpqqMonthlyTotal.DataPropertyName = "GrantDiscount"
        Me.GpqqMonthlyTotal.HeaderText = "规定月份数"
        Me.GpqqMonthlyTotal.MaxInputLength = 19
        Me.GpqqMonthlyTotal.Name = "gpqq_gdyfs"
        Me.GpqqMonthlyTotal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'gpqq_ynssde
        '
        Me.gpqq_ynssde.DataPropertyName = "YNSSDE"
        Me.gpqq_ynssde.HeaderText = "应纳税所得额"
        Me.gpqq_ynssde.MaxInputLength = 19
        Me.gpqq_ynssde.Name = "gpqq_ynssde"
        Me.gpqq_ynssde.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GpqqTaxRate
        '
        Me.GpqqTaxRate.DataPropertyName = "ShareCount"
        Me.GpqqTaxRate.HeaderText = "税率"
        Me.GpqqTaxRate.MaxInputLength = 19
        Me.GpqqTaxRate.Name = "gpqq_sl"
        Me.GpqqTaxRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GpqqQuickDeduction
        '
        Me.GpqqQuickDeduction.DataPropertyName = "DeductibleAmount"
        Me.GpqqQuickDeduction.HeaderText = "速算扣除数"
        Me.GpqqQuickDeduction.MaxInputLength = 19
        Me.GpqqQuickDeduction.Name = "gpqq_sskcs"
        Me.GpqqQuickDeduction.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GpqqTaxDue
        '
        Me.GpqqTaxDue.DataPropertyName = "TaxWithheld"
        Me.GpqqTaxDue.HeaderText = "应扣缴税额"
        Me.GpqqTaxDue.MaxInputLength = 19
        Me.GpqqTaxDue.Name = "gpqq_ykjse"
        Me.GpqqTaxDue.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GpqqTaxWithheld
        '
        Me.GpqqTaxWithheld.DataPropertyName = "TaxPaid"
        Me.GpqqTaxWithheld.HeaderText = "实际扣缴税额"
        Me.GpqqTaxWithheld.MaxInputLength = 19
        Me.GpqqTaxWithheld.Name = "gpqq_sjkjse"
        Me.GpqqTaxWithheld.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FgzName
        '
        Me.FgzName.DataPropertyName = "PersonName"
        Me.FgzName.HeaderText = "姓名"
        Me.FgzName.MaxInputLength = 40
        Me.FgzName.Name = "fgz_xm"
        Me.FgzName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FgzIdType
        '
        Me.FgzIdType.DataPropertyName = "IdType"
        Me.FgzIdType.HeaderText = "证件类型"
        Me.FgzIdType.Name = "fgz_zjlx"
        Me.FgzIdType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'FgzIdNumber
        '
        Me.FgzIdNumber.DataPropertyName = "IdNumber"
        Me.FgzIdNumber.HeaderText = "证件号码"
        Me.FgzIdNumber.MaxInputLength = 100
        Me.FgzIdNumber.Name = "fgz_zjhm"
        Me.FgzIdNumber.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FgzEmployer
        '
        Me.FgzEmployer.DataPropertyName = "Employer"
        Me.FgzEmployer.HeaderText = "工作单位"
        Me.FgzEmployer.MaxInputLength = 100
        Me.FgzEmployer.Name = "fgz_gzdw"
        Me.FgzEmployer.ReadOnly = True
        Me.FgzEmployer.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FgzIncomeItem
        '
        Me.FgzIncomeItem.DataPropertyName = "IncomeItem"
        Me.FgzIncomeItem.HeaderText = "所得项目"
        Me.FgzIncomeItem.Name = "fgz_sdxm"
        Me.FgzIncomeItem.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'FgzItemDetail
        '
        Me.FgzItemDetail.DataPropertyName = "IncomeDetailItem"
        Me.FgzItemDetail.HeaderText = "明细项目"
        Me.FgzItemDetail.Name = "fgz_xmmx"
        Me.FgzItemDetail.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'FgzIncome
        '
        Me.FgzIncome.DataPropertyName = "IncomeAmount"
        Me.FgzIncome.HeaderText = "收入额"
        Me.FgzIncome.MaxInputLength = 19
        Me.FgzIncome.Name = "fgz_sre"
        Me.FgzIncome.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FgzDeductionNote
        '
        Me.FgzDeductionNote.DataPropertyName = "DeductionBase"
        Me.FgzDeductionNote.HeaderText = "法定扣除标准"
        Me.FgzDeductionNote.MaxInputLength = 19
        Me.FgzDeductionNote.Name = "fgz_kcbz"
        Me.FgzDeductionNote.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FgzEffectiveWithholding
        '
        Me.FgzEffectiveWithholding.DataPropertyName = "DeductibleTax"
        Me.FgzEffectiveWithholding.HeaderText = "允许扣除的税费"
        Me.FgzEffectiveWithholding.MaxInputLength = 19
        Me.FgzEffectiveWithholding.Name = "fgz_yxkcsf"
        Me.FgzEffectiveWithholding.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FgzSpecialDeductionTotal
        '
        Me.FgzSpecialDeductionTotal.DataPropertyName = "AllowedDonation"
        Me.FgzSpecialDeductionTotal.HeaderText = "通过非赢利性机构/国家机关的公益性捐赠额"
        Me.FgzSpecialDeductionTotal.MaxInputLength = 19
        Me.FgzSpecialDeductionTotal.Name = "fgz_gyxjze"
        Me.FgzSpecialDeductionTotal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'fgz_ynssde
        '
        Me.fgz_ynssde.DataPropertyName = "YNSSDE"
        Me.fgz_ynssde.HeaderText = "应纳税所得额"
        Me.fgz_ynssde.MaxInputLength = 19
        Me.fgz_ynssde.Name = "fgz_ynssde"
        Me.fgz_ynssde.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FgzTaxRate
        '
        Me.FgzTaxRate.DataPropertyName = "TaxRate"
        Me.FgzTaxRate.HeaderText = "税率"
        Me.FgzTaxRate.MaxInputLength = 19
        Me.FgzTaxRate.Name = "fgz_sl"
        Me.FgzTaxRate.ReadOnly = True
        Me.FgzTaxRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FgzQuickDeduction
        '
        Me.FgzQuickDeduction.DataPropertyName = "QuickDeductionAmount"
        Me.FgzQuickDeduction.HeaderText = "速算扣除数"
        Me.FgzQuickDeduction.MaxInputLength = 19
        Me.FgzQuickDeduction.Name = "fgz_sskcs"
        Me.FgzQuickDeduction.ReadOnly = True
        Me.FgzQuickDeduction.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FgzTaxDue
        '
        Me.FgzTaxDue.DataPropertyName = "WithheldTax"
        Me.FgzTaxDue.HeaderText = "应扣缴税额"
        Me.FgzTaxDue.MaxInputLength = 19
        Me.FgzTaxDue.Name = "fgz_ykjse"
        Me.FgzTaxDue.ReadOnly = True
        Me.FgzTaxDue.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FgzExemptionAmount
        '
        Me.FgzExemptionAmount.DataPropertyName = "ExemptedTax"
        Me.FgzExemptionAmount.HeaderText = "批准减免税额"
        Me.FgzExemptionAmount.MaxInputLength = 19
        Me.FgzExemptionAmount.Name = "fgz_pzjmse"
        Me.FgzExemptionAmount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FgzTaxWithheld
        '
        Me.FgzTaxWithheld.DataPropertyName = "ActualWithheldTax"
        Me.FgzTaxWithheld.HeaderText = "实际扣缴税额"
        Me.FgzTaxWithheld.MaxInputLength = 19
        Me.FgzTaxWithheld.Name = "fgz_sjkjse"
        Me.FgzTaxWithheld.ReadOnly = True
        Me.FgzTaxWithheld.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjName
        '
        Me.WjName.DataPropertyName = "PersonName"
        Me.WjName.HeaderText = "姓名"
        Me.WjName.MaxInputLength = 40
        Me.WjName.Name = "wj_xm"
        Me.WjName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjIdType
        '
        Me.WjIdType.DataPropertyName = "IdType"
        Me.WjIdType.HeaderText = "证件类型"
        Me.WjIdType.Name = "wj_zjlx"
        Me.WjIdType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'WjIdNumber
        '
        Me.WjIdNumber.DataPropertyName = "IdNumber"
        Me.WjIdNumber.HeaderText = "证件号码"
        Me.WjIdNumber.MaxInputLength = 100
        Me.WjIdNumber.Name = "wj_zjhm"
        Me.WjIdNumber.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjIsForeignNational
        '
        Me.WjIsForeignNational.DataPropertyName = "StayStatus"
        Me.WjIsForeignNational.HeaderText = "是否在华居住满五年"
        Me.WjIsForeignNational.Name = "wj_sfmwn"
        '
        'WjCurrentYearDays
        '
        Me.WjCurrentYearDays.DataPropertyName = "DaysInChinaThisYear"
        Me.WjCurrentYearDays.HeaderText = "本年预计在华居住天数"
        Me.WjCurrentYearDays.MaxInputLength = 100
        Me.WjCurrentYearDays.Name = "wj_bnyjzhts"
        Me.WjCurrentYearDays.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjMonthArrivalDays
        '
        Me.WjMonthArrivalDays.DataPropertyName = "DaysLivedThisYear"
        Me.WjMonthArrivalDays.HeaderText = "本年在华累计居住天数"
        Me.WjMonthArrivalDays.MaxInputLength = 100
        Me.WjMonthArrivalDays.Name = "wj_byyjjzts"
        Me.WjMonthArrivalDays.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjMonthWorkDays
        '
        Me.WjMonthWorkDays.DataPropertyName = "DaysWorkedInChina"
        Me.WjMonthWorkDays.HeaderText = "本月在华工作天数"
        Me.WjMonthWorkDays.MaxInputLength = 100
        Me.WjMonthWorkDays.Name = "wj_byzhgzts"
        Me.WjMonthWorkDays.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjPriorYearDays
        '
        Me.WjPriorYearDays.DataPropertyName = "DaysPriorCumulative"
        Me.WjPriorYearDays.HeaderText = "一次离境最长天数"
        Me.WjPriorYearDays.MaxInputLength = 100
        Me.WjPriorYearDays.Name = "wj_ycljzcts"
        Me.WjPriorYearDays.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjIncomeItem
        '
        Me.WjIncomeItem.DataPropertyName = "IncomeItem"
        Me.WjIncomeItem.HeaderText = "所得项目"
        Me.WjIncomeItem.Name = "wj_sdxm"
        Me.WjIncomeItem.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'WjIncomeDetail
        '
        Me.WjIncomeDetail.DataPropertyName = "IncomeDetailCode"
        Me.WjIncomeDetail.HeaderText = "明细项目"
        Me.WjIncomeDetail.Name = "wj_sdmx"
        Me.WjIncomeDetail.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'WjIncomeSource
        '
        Me.WjIncomeSource.DataPropertyName = "IncomeSourceRegion"
        Me.WjIncomeSource.HeaderText = "所得来源地"
        Me.WjIncomeSource.Items.AddRange(New Object() {"境内", "境外"})
        Me.WjIncomeSource.Name = "wj_sdlyd"
        Me.WjIncomeSource.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'WjDomesticPaidTotal
        '
        Me.WjDomesticPaidTotal.DataPropertyName = "DomesticPaidTotal"
        Me.WjDomesticPaidTotal.HeaderText = "境内企业支付人民币合计"
        Me.WjDomesticPaidTotal.MaxInputLength = 19
        Me.WjDomesticPaidTotal.Name = "wj_jnzfhj"
        Me.WjDomesticPaidTotal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjForeignPaidTotal
        '
        Me.WjForeignPaidTotal.DataPropertyName = "OverseasPaidTotal"
        Me.WjForeignPaidTotal.HeaderText = "境外企业支付人民币合计"
        Me.WjForeignPaidTotal.MaxInputLength = 19
        Me.WjForeignPaidTotal.Name = "wj_jwzfhj"
        Me.WjForeignPaidTotal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjDomesticInsuranceTotal
        '
        Me.WjDomesticInsuranceTotal.DataPropertyName = "DomesticTaxableTotal"
        Me.WjDomesticInsuranceTotal.HeaderText = "境内企业支付人民币合计"
        Me.WjDomesticInsuranceTotal.MaxInputLength = 19
        Me.WjDomesticInsuranceTotal.Name = "wj_jnysbhj"
        Me.WjDomesticInsuranceTotal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjForeignInsuranceTotal
        '
        Me.WjForeignInsuranceTotal.DataPropertyName = "OverseasTaxableTotal"
        Me.WjForeignInsuranceTotal.HeaderText = "境外企业支付人民币合计"
        Me.WjForeignInsuranceTotal.MaxInputLength = 19
        Me.WjForeignInsuranceTotal.Name = "wj_jwysbhj"
        Me.WjForeignInsuranceTotal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjDomesticSupplementaryInsurance
        '
        Me.WjDomesticSupplementaryInsurance.DataPropertyName = "DomesticSupplementaryInsuranceTotal"
        Me.WjDomesticSupplementaryInsurance.HeaderText = "境内企业支付人民币合计"
        Me.WjDomesticSupplementaryInsurance.MaxInputLength = 19
        Me.WjDomesticSupplementaryInsurance.Name = "wj_jnbcsbhj"
        Me.WjDomesticSupplementaryInsurance.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjForeignSupplementaryInsurance
        '
        Me.WjForeignSupplementaryInsurance.DataPropertyName = "OverseasSupplementaryInsuranceTotal"
        Me.WjForeignSupplementaryInsurance.HeaderText = "境外企业支付人民币合计"
        Me.WjForeignSupplementaryInsurance.MaxInputLength = 19
        Me.WjForeignSupplementaryInsurance.Name = "wj_jwbcsbhj"
        Me.WjForeignSupplementaryInsurance.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjInsuranceAndFund
        '
        Me.WjInsuranceAndFund.DataPropertyName = "SocialInsurance"
        Me.WjInsuranceAndFund.HeaderText = "社保基金"
        Me.WjInsuranceAndFund.MaxInputLength = 19
        Me.WjInsuranceAndFund.Name = "wj_sbjj"
        Me.WjInsuranceAndFund.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjHousingFund
        '
        Me.WjHousingFund.DataPropertyName = "HousingFund"
        Me.WjHousingFund.HeaderText = "住房公积金"
        Me.WjHousingFund.MaxInputLength = 19
        Me.WjHousingFund.Name = "wj_zfgjj"
        Me.WjHousingFund.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjOtherDeductionItem
        '
        Me.WjOtherDeductionItem.DataPropertyName = "OtherDeductionItem"
        Me.WjOtherDeductionItem.HeaderText = "其它"
        Me.WjOtherDeductionItem.MaxInputLength = 19
        Me.WjOtherDeductionItem.Name = "wj_qtkcxm"
        Me.WjOtherDeductionItem.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjEffectiveDeductionBalance
        '
        Me.WjEffectiveDeductionBalance.DataPropertyName = "EffectiveDeductionBalance"
        Me.WjEffectiveDeductionBalance.HeaderText = "允许扣除的费用额"
        Me.WjEffectiveDeductionBalance.MaxInputLength = 19
        Me.WjEffectiveDeductionBalance.Name = "wj_yxkcfye"
        Me.WjEffectiveDeductionBalance.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjDeductionNote
        '
        Me.WjDeductionNote.DataPropertyName = "DeductionFlag"
        Me.WjDeductionNote.HeaderText = "法定减除费用额"
        Me.WjDeductionNote.MaxInputLength = 19
        Me.WjDeductionNote.Name = "wj_fdkcbz"
        Me.WjDeductionNote.ReadOnly = True
        Me.WjDeductionNote.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjSpecialDeductionTotal
        '
        Me.WjSpecialDeductionTotal.DataPropertyName = "SpecialDeductionBase"
        Me.WjSpecialDeductionTotal.HeaderText = "准予扣除的捐赠额"
        Me.WjSpecialDeductionTotal.MaxInputLength = 19
        Me.WjSpecialDeductionTotal.Name = "wj_zykcjze"
        Me.WjSpecialDeductionTotal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjDeductionMethod
        '
        Me.WjDeductionMethod.DataPropertyName = "ApportionMethod"
        Me.WjDeductionMethod.HeaderText = "税款负担方式"
        Me.WjDeductionMethod.Items.AddRange(New Object() {"纳税人自行负担", "雇主比例负担", "雇主全额负担", "雇主定额负担"})
        Me.WjDeductionMethod.Name = "wj_fdfs"
        Me.WjDeductionMethod.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'WjTaxReductionRate
        '
        Me.WjTaxReductionRate.DataPropertyName = "SalarySharingRatio"
        Me.WjTaxReductionRate.HeaderText = "雇主负担比例"
        Me.WjTaxReductionRate.MaxInputLength = 19
        Me.WjTaxReductionRate.Name = "wj_gzfdbl"
        Me.WjTaxReductionRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjTaxReductionAmount
        '
        Me.WjTaxReductionAmount.DataPropertyName = "SalarySharedTax"
        Me.WjTaxReductionAmount.HeaderText = "雇主负担税额"
        Me.WjTaxReductionAmount.MaxInputLength = 19
        Me.WjTaxReductionAmount.Name = "wj_gzfdse"
        Me.WjTaxReductionAmount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'wj_ynssde
        '
        Me.wj_ynssde.DataPropertyName = "YNSSDE"
        Me.wj_ynssde.HeaderText = "应纳税所得额"
        Me.wj_ynssde.MaxInputLength = 19
        Me.wj_ynssde.Name = "wj_ynssde"
        Me.wj_ynssde.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjTaxRate
        '
        Me.WjTaxRate.DataPropertyName = "TaxRate"
        Me.WjTaxRate.HeaderText = "税率"
        Me.WjTaxRate.MaxInputLength = 19
        Me.WjTaxRate.Name = "wj_sl"
        Me.WjTaxRate.ReadOnly = True
        Me.WjTaxRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjQuickDeduction
        '
        Me.WjQuickDeduction.DataPropertyName = "QuickDeduction"
        Me.WjQuickDeduction.HeaderText = "速算扣除数"
        Me.WjQuickDeduction.MaxInputLength = 19
        Me.WjQuickDeduction.Name = "wj_sskcs"
        Me.WjQuickDeduction.ReadOnly = True
        Me.WjQuickDeduction.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjTaxDue
        '
        Me.WjTaxDue.DataPropertyName = "WithholdingTax"
        Me.WjTaxDue.HeaderText = "应扣缴税额"
        Me.WjTaxDue.MaxInputLength = 19
        Me.WjTaxDue.Name = "wj_ykjse"
        Me.WjTaxDue.ReadOnly = True
        Me.WjTaxDue.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjExemptionAmount
        '
        Me.WjExemptionAmount.DataPropertyName = "ReliefAmount"
        Me.WjExemptionAmount.HeaderText = "批准减免税额"
        Me.WjExemptionAmount.MaxInputLength = 19
        Me.WjExemptionAmount.Name = "wj_pzjme"
        Me.WjExemptionAmount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjDeductibleAmount
        '
        Me.WjDeductibleAmount.DataPropertyName = "DeductibleAmount"
        Me.WjDeductibleAmount.HeaderText = "可抵缴税额"
        Me.WjDeductibleAmount.MaxInputLength = 19
        Me.WjDeductibleAmount.Name = "wj_kdjse"
        Me.WjDeductibleAmount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WjTaxWithheld
        '
        Me.WjTaxWithheld.DataPropertyName = "ActualWithholding"
        Me.WjTaxWithheld.HeaderText = "实际扣缴税额"
        Me.WjTaxWithheld.MaxInputLength = 19
        Me.WjTaxWithheld.Name = "wj_sjkje"
        Me.WjTaxWithheld.ReadOnly = True
        Me.WjTaxWithheld.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'IncomesInpForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 409)
        Me.Controls.Add(Me.tabctrl_gzmx)
        Me.Name = "IncomesInpForm"
        Me.Text = "IncomesInpForm"
        Me.tabctrl_gzmx.ResumeLayout(False)
        Me.tab_fwjzcgz.ResumeLayout(False)
        CType(Me.dgv_fwj_zcgz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabctl_wjsrmx.ResumeLayout(False)
        CType(Me.dgv_wj_srmx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_tzbf.ResumeLayout(False)
        CType(Me.dgv_fwj_tzbf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_ntbc.ResumeLayout(False)
        CType(Me.dgv_fwj_ntbc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_jchtbc.ResumeLayout(False)
        CType(Me.dgv_fwj_jcht, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_tshysr.ResumeLayout(False)
        CType(Me.dgv_fwj_tshy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_qnycxjj.ResumeLayout(False)
        CType(Me.dgv_fwj_qnjj, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_zfnj.ResumeLayout(False)
        CType(Me.dgv_fwj_zfnj, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_jfhjnj.ResumeLayout(False)
        CType(Me.dgv_fwj_jfnj, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_dbgrysr.ResumeLayout(False)
        CType(Me.dgv_fwj_dbgry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_gpqqsr.ResumeLayout(False)
        CType(Me.dgv_fwj_gpqq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_fgzsr.ResumeLayout(False)
        CType(Me.dgv_fwj_fgz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
