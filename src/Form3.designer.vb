<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form3))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.btn_smt = New System.Windows.Forms.Button()
        Me.btn_clr = New System.Windows.Forms.Button()
        Me.XH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ZSXM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ZSPM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SSSQ_Q = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SSSQ_Z = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SRZE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.YXKC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.JSJE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SSKC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SBYNSE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.JMSE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.JMXZ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PZYQJN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.YNSE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SJSBSE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("SimSun", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeight = 35
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.XH, Me.ZSXM, Me.ZSPM, Me.SSSQ_Q, Me.SSSQ_Z, Me.SRZE, Me.YXKC, Me.JSJE, Me.SL, Me.SSKC, Me.SBYNSE, Me.JMSE, Me.JMXZ, Me.PZYQJN, Me.YNSE, Me.SJSBSE})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(0)
        Me.DataGridView1.Name = "DataGridView1"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("SimSun", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridView1.RowHeadersWidth = 15
        Me.DataGridView1.RowTemplate.Height = 23
        Me.DataGridView1.ShowCellErrors = False
        Me.DataGridView1.ShowCellToolTips = False
        Me.DataGridView1.ShowEditingIcon = False
        Me.DataGridView1.ShowRowErrors = False
        Me.DataGridView1.Size = New System.Drawing.Size(984, 400)
        Me.DataGridView1.StandardTab = True
        Me.DataGridView1.TabIndex = 0
        '
        'btn_smt
        '
        Me.btn_smt.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btn_smt.Location = New System.Drawing.Point(359, 420)
        Me.btn_smt.Name = "btn_smt"
        Me.btn_smt.Size = New System.Drawing.Size(75, 23)
        Me.btn_smt.TabIndex = 1
        Me.btn_smt.Text = "确定"
        Me.btn_smt.UseVisualStyleBackColor = True
        '
        'btn_clr
        '
        Me.btn_clr.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btn_clr.Location = New System.Drawing.Point(551, 420)
        Me.btn_clr.Name = "btn_clr"
        Me.btn_clr.Size = New System.Drawing.Size(75, 23)
        Me.btn_clr.TabIndex = 2
        Me.btn_clr.Text = "清空"
        Me.btn_clr.UseVisualStyleBackColor = True
        '
        'XH
        '
        Me.XH.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.XH.DataPropertyName = "SerialNumber"
        Me.XH.FillWeight = 35.0!
        Me.XH.Frozen = True
        Me.XH.HeaderText = "序号"
        Me.XH.MinimumWidth = 35
        Me.XH.Name = "XH"
        Me.XH.ReadOnly = True
        Me.XH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.XH.Width = 35
        '
        'ZSXM
        '
        Me.ZSXM.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ZSXM.DataPropertyName = "TaxItemName"
        Me.ZSXM.FillWeight = 150.0!
        Me.ZSXM.Frozen = True
        Me.ZSXM.HeaderText = "征收项目"
        Me.ZSXM.Name = "ZSXM"
        Me.ZSXM.ReadOnly = True
        Me.ZSXM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ZSXM.Width = 150
        '
        'ZSPM
        '
        Me.ZSPM.DataPropertyName = "TaxSubItemName"
        Me.ZSPM.FillWeight = 180.0!
        Me.ZSPM.Frozen = True
        Me.ZSPM.HeaderText = "征收品目"
        Me.ZSPM.Name = "ZSPM"
        Me.ZSPM.ReadOnly = True
        Me.ZSPM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ZSPM.Width = 180
        '
        'SSSQ_Q
        '
        Me.SSSQ_Q.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.SSSQ_Q.DataPropertyName = "PeriodStart"
        Me.SSSQ_Q.FillWeight = 80.0!
        Me.SSSQ_Q.HeaderText = "所属期起"
        Me.SSSQ_Q.Name = "SSSQ_Q"
        Me.SSSQ_Q.ReadOnly = True
        Me.SSSQ_Q.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SSSQ_Q.Width = 80
        '
        'SSSQ_Z
        '
        Me.SSSQ_Z.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.SSSQ_Z.DataPropertyName = "PeriodEnd"
        Me.SSSQ_Z.FillWeight = 80.0!
        Me.SSSQ_Z.HeaderText = "所属期止"
        Me.SSSQ_Z.Name = "SSSQ_Z"
        Me.SSSQ_Z.ReadOnly = True
        Me.SSSQ_Z.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SSSQ_Z.Width = 80
        '
        'SRZE
        '
        Me.SRZE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.SRZE.DataPropertyName = "IncomeAmount"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.SRZE.DefaultCellStyle = DataGridViewCellStyle6
        Me.SRZE.HeaderText = "收入总额或税额(原值面积)"
        Me.SRZE.MaxInputLength = 20
        Me.SRZE.Name = "SRZE"
        Me.SRZE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'YXKC
        '
        Me.YXKC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.YXKC.DataPropertyName = "AllowedDeductionRate"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.YXKC.DefaultCellStyle = DataGridViewCellStyle7
        Me.YXKC.HeaderText = "允许扣除金额(比例)"
        Me.YXKC.MaxInputLength = 20
        Me.YXKC.Name = "YXKC"
        Me.YXKC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.YXKC.Width = 85
        '
        'JSJE
        '
        Me.JSJE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.JSJE.DataPropertyName = "TaxableAmount"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.JSJE.DefaultCellStyle = DataGridViewCellStyle8
        Me.JSJE.HeaderText = "计税(费)金额(人数)"
        Me.JSJE.MaxInputLength = 20
        Me.JSJE.Name = "JSJE"
        Me.JSJE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.JSJE.Width = 85
        '
        'SL
        '
        Me.SL.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.SL.DataPropertyName = "TaxRate"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.SL.DefaultCellStyle = DataGridViewCellStyle9
        Me.SL.HeaderText = "税率或预征率"
        Me.SL.MaxInputLength = 20
        Me.SL.Name = "SL"
        Me.SL.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SL.Width = 85
        '
        'SSKC
        '
        Me.SSKC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.SSKC.DataPropertyName = "QuickDeduction"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.SSKC.DefaultCellStyle = DataGridViewCellStyle10
        Me.SSKC.HeaderText = "速算扣除数"
        Me.SSKC.MaxInputLength = 20
        Me.SSKC.Name = "SSKC"
        Me.SSKC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SSKC.Width = 80
        '
        'SBYNSE
        '
        Me.SBYNSE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.SBYNSE.DataPropertyName = "SBYNSE"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.SBYNSE.DefaultCellStyle = DataGridViewCellStyle11
        Me.SBYNSE.HeaderText = "申报应纳税(费)额"
        Me.SBYNSE.MaxInputLength = 20
        Me.SBYNSE.Name = "SBYNSE"
        Me.SBYNSE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JMSE
        '
        Me.JMSE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.JMSE.DataPropertyName = "JMSE"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.JMSE.DefaultCellStyle = DataGridViewCellStyle12
        Me.JMSE.HeaderText = "减免税(费)额 "
        Me.JMSE.MaxInputLength = 20
        Me.JMSE.Name = "JMSE"
        Me.JMSE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JMXZ
        '
        Me.JMXZ.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.JMXZ.DataPropertyName = "ReductionType"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.JMXZ.DefaultCellStyle = DataGridViewCellStyle13
        Me.JMXZ.FillWeight = 80.0!
        Me.JMXZ.HeaderText = "减免性质"
        Me.JMXZ.MaxInputLength = 50
        Me.JMXZ.Name = "JMXZ"
        Me.JMXZ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.JMXZ.Width = 80
        '
        'PZYQJN
        '
        Me.PZYQJN.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.PZYQJN.DataPropertyName = "PrepaidTax"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.PZYQJN.DefaultCellStyle = DataGridViewCellStyle4
        Me.PZYQJN.HeaderText = "批准延期缴纳税(费)额"
        Me.PZYQJN.MaxInputLength = 20
        Me.PZYQJN.Name = "PZYQJN"
        Me.PZYQJN.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'YNSE
        '
        Me.YNSE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.YNSE.DataPropertyName = "YNSE"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.YNSE.DefaultCellStyle = DataGridViewCellStyle2
        Me.YNSE.FillWeight = 80.0!
        Me.YNSE.HeaderText = "已纳税额"
        Me.YNSE.MaxInputLength = 20
        Me.YNSE.Name = "YNSE"
        Me.YNSE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.YNSE.Width = 80
        '
        'SJSBSE
        '
        Me.SJSBSE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.SJSBSE.DataPropertyName = "ActualDeclaredTax"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.SJSBSE.DefaultCellStyle = DataGridViewCellStyle3
        Me.SJSBSE.HeaderText = "实际申报税(费)额"
        Me.SJSBSE.MaxInputLength = 20
        Me.SJSBSE.Name = "SJSBSE"
        Me.SJSBSE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 462)
        Me.Controls.Add(Me.btn_clr)
        Me.Controls.Add(Me.btn_smt)
        Me.Controls.Add(Me.DataGridView1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form3"
        Me.Text = "无附表税目录入"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_smt As System.Windows.Forms.Button
    Friend WithEvents btn_clr As System.Windows.Forms.Button
    Private WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents XH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ZSXM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ZSPM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SSSQ_Q As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SSSQ_Z As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SRZE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents YXKC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JSJE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SSKC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SBYNSE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JMSE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JMXZ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PZYQJN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents YNSE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SJSBSE As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
