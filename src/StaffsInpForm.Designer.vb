<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StaffsInpForm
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StaffsInpForm))
        Me.tabpage_wjryxx = New System.Windows.Forms.TabPage
        Me.btn_wj_save = New System.Windows.Forms.Button
        Me.dgv_wjry = New System.Windows.Forms.DataGridView
        Me.btn_wj_add = New System.Windows.Forms.Button
        Me.btn_wj_clr = New System.Windows.Forms.Button
        Me.tabpage_fwjry = New System.Windows.Forms.TabPage
        Me.btn_fwj_save = New System.Windows.Forms.Button
        Me.dgv_fwjry = New System.Windows.Forms.DataGridView
        Me.btn_fwj_add = New System.Windows.Forms.Button
        Me.btn_fwj_clr = New System.Windows.Forms.Button
        Me.tabctl_gsjcxx = New System.Windows.Forms.TabControl
        Me.XH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.XM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SFZLX = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.SFZHM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ZY = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.ZW = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.NDWSZSDFS = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.WSZMYJDZ = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.YZBM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HJSZDDZ = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.XL = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DBGJTSHY = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.LXDH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.YLBXJ = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.YLBX = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.ZFGJJ = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.SYBXJ = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.SFGY = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.GZDW = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WJXH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ZWM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.YWM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ZJLX = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.ZJHM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CSRQ = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GJ = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.XB = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.TXDZ = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WJLXDH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.YB = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WJGZDW = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CSDZW = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CSDYW = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JWDZZW = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JWDZYW = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WJNSRBM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LDJYZHM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WJZY = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.JNZW = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.JWZW = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SFYRJ = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.RJSJ = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RZQX = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.YJZHSJ = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.YJLJSJ = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JNRZDW = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JNRZDWDZ = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JNRZDWSWDJH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JNRZDWYB = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JNRZDWLXDH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JNSPDW = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JNSPDWDZ = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JNSPDWSWDJH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JNSPDWYB = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JNSPDWLXDH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JWPQGSMC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JWPQGSMCYW = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JWPQGSDZ = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JWPQGSDZYW = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JWZFD = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.JNZFD = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.WJSFGY = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.SFDS = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.FDF = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.YJLJSFKYQ = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.tabpage_wjryxx.SuspendLayout()
        CType(Me.dgv_wjry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabpage_fwjry.SuspendLayout()
        CType(Me.dgv_fwjry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabctl_gsjcxx.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabpage_wjryxx
        '
        Me.tabpage_wjryxx.Controls.Add(Me.btn_wj_save)
        Me.tabpage_wjryxx.Controls.Add(Me.dgv_wjry)
        Me.tabpage_wjryxx.Controls.Add(Me.btn_wj_add)
        Me.tabpage_wjryxx.Controls.Add(Me.btn_wj_clr)
        Me.tabpage_wjryxx.Location = New System.Drawing.Point(4, 22)
        Me.tabpage_wjryxx.Name = "tabpage_wjryxx"
        Me.tabpage_wjryxx.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpage_wjryxx.Size = New System.Drawing.Size(976, 436)
        Me.tabpage_wjryxx.TabIndex = 1
        Me.tabpage_wjryxx.Text = "外籍人员信息"
        Me.tabpage_wjryxx.UseVisualStyleBackColor = True
        '
        'btn_wj_save
        '
        Me.btn_wj_save.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btn_wj_save.Location = New System.Drawing.Point(317, 405)
        Me.btn_wj_save.Name = "btn_wj_save"
        Me.btn_wj_save.Size = New System.Drawing.Size(75, 23)
        Me.btn_wj_save.TabIndex = 5
        Me.btn_wj_save.Text = "保存"
        Me.btn_wj_save.UseVisualStyleBackColor = True
        '
        'dgv_wjry
        '
        Me.dgv_wjry.AllowUserToDeleteRows = False
        Me.dgv_wjry.AllowUserToOrderColumns = True
        Me.dgv_wjry.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("SimSun", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_wjry.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgv_wjry.ColumnHeadersHeight = 35
        Me.dgv_wjry.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.WJXH, Me.ZWM, Me.YWM, Me.ZJLX, Me.ZJHM, Me.CSRQ, Me.GJ, Me.XB, Me.TXDZ, Me.WJLXDH, Me.YB, Me.WJGZDW, Me.CSDZW, Me.CSDYW, Me.JWDZZW, Me.JWDZYW, Me.WJNSRBM, Me.LDJYZHM, Me.WJZY, Me.JNZW, Me.JWZW, Me.SFYRJ, Me.RJSJ, Me.RZQX, Me.YJZHSJ, Me.YJLJSJ, Me.JNRZDW, Me.JNRZDWDZ, Me.JNRZDWSWDJH, Me.JNRZDWYB, Me.JNRZDWLXDH, Me.JNSPDW, Me.JNSPDWDZ, Me.JNSPDWSWDJH, Me.JNSPDWYB, Me.JNSPDWLXDH, Me.JWPQGSMC, Me.JWPQGSMCYW, Me.JWPQGSDZ, Me.JWPQGSDZYW, Me.JWZFD, Me.JNZFD, Me.WJSFGY, Me.SFDS, Me.FDF, Me.YJLJSFKYQ})
        Me.dgv_wjry.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgv_wjry.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.dgv_wjry.Location = New System.Drawing.Point(3, 3)
        Me.dgv_wjry.Margin = New System.Windows.Forms.Padding(0)
        Me.dgv_wjry.Name = "dgv_wjry"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("SimSun", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgv_wjry.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgv_wjry.RowHeadersWidth = 15
        Me.dgv_wjry.RowTemplate.Height = 23
        Me.dgv_wjry.ShowCellErrors = False
        Me.dgv_wjry.ShowCellToolTips = False
        Me.dgv_wjry.ShowEditingIcon = False
        Me.dgv_wjry.ShowRowErrors = False
        Me.dgv_wjry.Size = New System.Drawing.Size(970, 390)
        Me.dgv_wjry.StandardTab = True
        Me.dgv_wjry.TabIndex = 4
        '
        'btn_wj_add
        '
        Me.btn_wj_add.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btn_wj_add.Location = New System.Drawing.Point(451, 405)
        Me.btn_wj_add.Name = "btn_wj_add"
        Me.btn_wj_add.Size = New System.Drawing.Size(75, 23)
        Me.btn_wj_add.TabIndex = 7
        Me.btn_wj_add.Text = "添加"
        Me.btn_wj_add.UseVisualStyleBackColor = True
        Me.btn_wj_add.Visible = False
        '
        'btn_wj_clr
        '
        Me.btn_wj_clr.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btn_wj_clr.Location = New System.Drawing.Point(585, 405)
        Me.btn_wj_clr.Name = "btn_wj_clr"
        Me.btn_wj_clr.Size = New System.Drawing.Size(75, 23)
        Me.btn_wj_clr.TabIndex = 6
        Me.btn_wj_clr.Text = "清空"
        Me.btn_wj_clr.UseVisualStyleBackColor = True
        '
        'tabpage_fwjry
        '
        Me.tabpage_fwjry.Controls.Add(Me.btn_fwj_save)
        Me.tabpage_fwjry.Controls.Add(Me.dgv_fwjry)
        Me.tabpage_fwjry.Controls.Add(Me.btn_fwj_add)
        Me.tabpage_fwjry.Controls.Add(Me.btn_fwj_clr)
        Me.tabpage_fwjry.Location = New System.Drawing.Point(4, 22)
        Me.tabpage_fwjry.Name = "tabpage_fwjry"
        Me.tabpage_fwjry.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpage_fwjry.Size = New System.Drawing.Size(976, 436)
        Me.tabpage_fwjry.TabIndex = 0
        Me.tabpage_fwjry.Text = "非外籍人员信息"
        Me.tabpage_fwjry.UseVisualStyleBackColor = True
        '
        'btn_fwj_save
        '
        Me.btn_fwj_save.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btn_fwj_save.Location = New System.Drawing.Point(317, 404)
        Me.btn_fwj_save.Name = "btn_fwj_save"
        Me.btn_fwj_save.Size = New System.Drawing.Size(75, 23)
        Me.btn_fwj_save.TabIndex = 1
        Me.btn_fwj_save.Text = "保存"
        Me.btn_fwj_save.UseVisualStyleBackColor = True
        '
        'dgv_fwjry
        '
        Me.dgv_fwjry.AllowUserToDeleteRows = False
        Me.dgv_fwjry.AllowUserToResizeRows = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("SimSun", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_fwjry.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgv_fwjry.ColumnHeadersHeight = 35
        Me.dgv_fwjry.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.XH, Me.XM, Me.SFZLX, Me.SFZHM, Me.ZY, Me.ZW, Me.NDWSZSDFS, Me.WSZMYJDZ, Me.YZBM, Me.HJSZDDZ, Me.XL, Me.DBGJTSHY, Me.LXDH, Me.YLBXJ, Me.YLBX, Me.ZFGJJ, Me.SYBXJ, Me.SFGY, Me.GZDW})
        Me.dgv_fwjry.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgv_fwjry.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.dgv_fwjry.Location = New System.Drawing.Point(3, 3)
        Me.dgv_fwjry.Margin = New System.Windows.Forms.Padding(0)
        Me.dgv_fwjry.Name = "dgv_fwjry"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("SimSun", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgv_fwjry.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgv_fwjry.RowHeadersWidth = 15
        Me.dgv_fwjry.RowTemplate.Height = 23
        Me.dgv_fwjry.ShowCellErrors = False
        Me.dgv_fwjry.ShowCellToolTips = False
        Me.dgv_fwjry.ShowEditingIcon = False
        Me.dgv_fwjry.ShowRowErrors = False
        Me.dgv_fwjry.Size = New System.Drawing.Size(970, 376)
        Me.dgv_fwjry.StandardTab = True
        Me.dgv_fwjry.TabIndex = 0
        '
        'btn_fwj_add
        '
        Me.btn_fwj_add.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btn_fwj_add.Location = New System.Drawing.Point(451, 404)
        Me.btn_fwj_add.Name = "btn_fwj_add"
        Me.btn_fwj_add.Size = New System.Drawing.Size(75, 23)
        Me.btn_fwj_add.TabIndex = 3
        Me.btn_fwj_add.Text = "添加"
        Me.btn_fwj_add.UseVisualStyleBackColor = True
        Me.btn_fwj_add.Visible = False
        '
        'btn_fwj_clr
        '
        Me.btn_fwj_clr.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btn_fwj_clr.Location = New System.Drawing.Point(585, 404)
        Me.btn_fwj_clr.Name = "btn_fwj_clr"
        Me.btn_fwj_clr.Size = New System.Drawing.Size(75, 23)
        Me.btn_fwj_clr.TabIndex = 2
        Me.btn_fwj_clr.Text = "清空"
        Me.btn_fwj_clr.UseVisualStyleBackColor = True
        '
        'tabctl_gsjcxx
        '
        Me.tabctl_gsjcxx.Controls.Add(Me.tabpage_fwjry)
        Me.tabctl_gsjcxx.Controls.Add(Me.tabpage_wjryxx)
        Me.tabctl_gsjcxx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabctl_gsjcxx.Location = New System.Drawing.Point(0, 0)
        Me.tabctl_gsjcxx.Name = "tabctl_gsjcxx"
        Me.tabctl_gsjcxx.SelectedIndex = 0
        Me.tabctl_gsjcxx.Size = New System.Drawing.Size(984, 462)
        Me.tabctl_gsjcxx.TabIndex = 4
        '
        'XH
        '
        Me.XH.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.XH.DataPropertyName = "XH"
        Me.XH.FillWeight = 35.0!
        Me.XH.Frozen = True
        Me.XH.HeaderText = "工号"
        Me.XH.MaxInputLength = 20
        Me.XH.MinimumWidth = 35
        Me.XH.Name = "XH"
        Me.XH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.XH.Width = 35
        '
        'XM
        '
        Me.XM.DataPropertyName = "XM"
        Me.XM.Frozen = True
        Me.XM.HeaderText = "姓名"
        Me.XM.MaxInputLength = 40
        Me.XM.Name = "XM"
        Me.XM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'SFZLX
        '
        Me.SFZLX.DataPropertyName = "SFZLX"
        Me.SFZLX.Frozen = True
        Me.SFZLX.HeaderText = "身份证类型"
        Me.SFZLX.Items.AddRange(New Object() {"身份证", "军官证"})
        Me.SFZLX.Name = "SFZLX"
        '
        'SFZHM
        '
        Me.SFZHM.DataPropertyName = "SFZHM"
        Me.SFZHM.Frozen = True
        Me.SFZHM.HeaderText = "证照号码"
        Me.SFZHM.MaxInputLength = 50
        Me.SFZHM.Name = "SFZHM"
        Me.SFZHM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ZY
        '
        Me.ZY.DataPropertyName = "ZY"
        Me.ZY.HeaderText = "职业"
        Me.ZY.Name = "ZY"
        Me.ZY.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'ZW
        '
        Me.ZW.DataPropertyName = "ZW"
        Me.ZW.HeaderText = "职务"
        Me.ZW.Name = "ZW"
        Me.ZW.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'NDWSZSDFS
        '
        Me.NDWSZSDFS.DataPropertyName = "NDWSZSDFS"
        Me.NDWSZSDFS.HeaderText = "年度完税证送达方式"
        Me.NDWSZSDFS.Items.AddRange(New Object() {"邮寄", "其他", "不需要"})
        Me.NDWSZSDFS.Name = "NDWSZSDFS"
        Me.NDWSZSDFS.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'WSZMYJDZ
        '
        Me.WSZMYJDZ.DataPropertyName = "WSZMYJDZ"
        Me.WSZMYJDZ.HeaderText = "完税证明邮寄地址"
        Me.WSZMYJDZ.MaxInputLength = 50
        Me.WSZMYJDZ.Name = "WSZMYJDZ"
        Me.WSZMYJDZ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'YZBM
        '
        Me.YZBM.DataPropertyName = "YZBM"
        Me.YZBM.HeaderText = "邮寄地址邮政编码"
        Me.YZBM.MaxInputLength = 6
        Me.YZBM.Name = "YZBM"
        Me.YZBM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'HJSZDDZ
        '
        Me.HJSZDDZ.DataPropertyName = "HJSZDDZ"
        Me.HJSZDDZ.HeaderText = "户籍所在地地址"
        Me.HJSZDDZ.MaxInputLength = 40
        Me.HJSZDDZ.Name = "HJSZDDZ"
        Me.HJSZDDZ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'XL
        '
        Me.XL.DataPropertyName = "XL"
        Me.XL.HeaderText = "学历"
        Me.XL.Name = "XL"
        Me.XL.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DBGJTSHY
        '
        Me.DBGJTSHY.DataPropertyName = "DBGJTSHY"
        Me.DBGJTSHY.HeaderText = "销售费用大包干人员及特殊行业人员"
        Me.DBGJTSHY.Items.AddRange(New Object() {"包干人员", "特殊行业人员", "全不是"})
        Me.DBGJTSHY.Name = "DBGJTSHY"
        Me.DBGJTSHY.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'LXDH
        '
        Me.LXDH.DataPropertyName = "LXDH"
        Me.LXDH.HeaderText = "联系电话"
        Me.LXDH.MaxInputLength = 20
        Me.LXDH.Name = "LXDH"
        Me.LXDH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'YLBXJ
        '
        Me.YLBXJ.DataPropertyName = "YLBXJ"
        Me.YLBXJ.HeaderText = "医疗保险金"
        Me.YLBXJ.Name = "YLBXJ"
        Me.YLBXJ.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'YLBX
        '
        Me.YLBX.DataPropertyName = "YLBX"
        Me.YLBX.HeaderText = "养老保险金"
        Me.YLBX.Name = "YLBX"
        Me.YLBX.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'ZFGJJ
        '
        Me.ZFGJJ.DataPropertyName = "ZFGJJ"
        Me.ZFGJJ.HeaderText = "住房公积金"
        Me.ZFGJJ.Name = "ZFGJJ"
        Me.ZFGJJ.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'SYBXJ
        '
        Me.SYBXJ.DataPropertyName = "SYBXJ"
        Me.SYBXJ.HeaderText = "失业保险金"
        Me.SYBXJ.Name = "SYBXJ"
        Me.SYBXJ.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'SFGY
        '
        Me.SFGY.DataPropertyName = "SFGY"
        Me.SFGY.HeaderText = "是否雇员"
        Me.SFGY.Name = "SFGY"
        Me.SFGY.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'GZDW
        '
        Me.GZDW.DataPropertyName = "GZDW"
        Me.GZDW.FillWeight = 300.0!
        Me.GZDW.HeaderText = "工作单位"
        Me.GZDW.MaxInputLength = 50
        Me.GZDW.MinimumWidth = 100
        Me.GZDW.Name = "GZDW"
        Me.GZDW.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.GZDW.Width = 300
        '
        'WJXH
        '
        Me.WJXH.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.WJXH.DataPropertyName = "XH"
        Me.WJXH.FillWeight = 35.0!
        Me.WJXH.Frozen = True
        Me.WJXH.HeaderText = "工号"
        Me.WJXH.MaxInputLength = 20
        Me.WJXH.MinimumWidth = 35
        Me.WJXH.Name = "WJXH"
        Me.WJXH.ReadOnly = True
        Me.WJXH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.WJXH.Width = 35
        '
        'ZWM
        '
        Me.ZWM.DataPropertyName = "ZWM"
        Me.ZWM.Frozen = True
        Me.ZWM.HeaderText = "中文名"
        Me.ZWM.MaxInputLength = 20
        Me.ZWM.Name = "ZWM"
        Me.ZWM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'YWM
        '
        Me.YWM.DataPropertyName = "YWM"
        Me.YWM.Frozen = True
        Me.YWM.HeaderText = "英文名"
        Me.YWM.MaxInputLength = 50
        Me.YWM.Name = "YWM"
        Me.YWM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ZJLX
        '
        Me.ZJLX.DataPropertyName = "ZJLX"
        Me.ZJLX.Frozen = True
        Me.ZJLX.HeaderText = "证件类型"
        Me.ZJLX.Items.AddRange(New Object() {"身份证", "军官证"})
        Me.ZJLX.Name = "ZJLX"
        '
        'ZJHM
        '
        Me.ZJHM.DataPropertyName = "ZJHM"
        Me.ZJHM.Frozen = True
        Me.ZJHM.HeaderText = "证照号码"
        Me.ZJHM.MaxInputLength = 20
        Me.ZJHM.Name = "ZJHM"
        Me.ZJHM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'CSRQ
        '
        Me.CSRQ.DataPropertyName = "CSRQ"
        Me.CSRQ.HeaderText = "出生日期"
        Me.CSRQ.MaxInputLength = 20
        Me.CSRQ.Name = "CSRQ"
        Me.CSRQ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GJ
        '
        Me.GJ.DataPropertyName = "GJ"
        Me.GJ.HeaderText = "国籍"
        Me.GJ.Name = "GJ"
        Me.GJ.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'XB
        '
        Me.XB.DataPropertyName = "XB"
        Me.XB.HeaderText = "性别"
        Me.XB.Items.AddRange(New Object() {"男", "女"})
        Me.XB.Name = "XB"
        Me.XB.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'TXDZ
        '
        Me.TXDZ.DataPropertyName = "TXDZ"
        Me.TXDZ.HeaderText = "通信地址"
        Me.TXDZ.MaxInputLength = 30
        Me.TXDZ.Name = "TXDZ"
        Me.TXDZ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WJLXDH
        '
        Me.WJLXDH.DataPropertyName = "LXDH"
        Me.WJLXDH.HeaderText = "联系电话"
        Me.WJLXDH.MaxInputLength = 20
        Me.WJLXDH.Name = "WJLXDH"
        Me.WJLXDH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'YB
        '
        Me.YB.DataPropertyName = "YB"
        Me.YB.HeaderText = "邮政编码"
        Me.YB.MaxInputLength = 6
        Me.YB.Name = "YB"
        Me.YB.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WJGZDW
        '
        Me.WJGZDW.DataPropertyName = "GZDW"
        Me.WJGZDW.HeaderText = "工作单位"
        Me.WJGZDW.MaxInputLength = 25
        Me.WJGZDW.Name = "WJGZDW"
        Me.WJGZDW.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'CSDZW
        '
        Me.CSDZW.DataPropertyName = "CSDZW"
        Me.CSDZW.HeaderText = "出生地中文"
        Me.CSDZW.MaxInputLength = 50
        Me.CSDZW.Name = "CSDZW"
        Me.CSDZW.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'CSDYW
        '
        Me.CSDYW.DataPropertyName = "CSDYW"
        Me.CSDYW.HeaderText = "出生地英文"
        Me.CSDYW.MaxInputLength = 50
        Me.CSDYW.Name = "CSDYW"
        Me.CSDYW.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JWDZZW
        '
        Me.JWDZZW.DataPropertyName = "JWDZZW"
        Me.JWDZZW.HeaderText = "境外地址中文"
        Me.JWDZZW.MaxInputLength = 50
        Me.JWDZZW.Name = "JWDZZW"
        Me.JWDZZW.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JWDZYW
        '
        Me.JWDZYW.DataPropertyName = "JWDZYW"
        Me.JWDZYW.HeaderText = "境外地址英文"
        Me.JWDZYW.MaxInputLength = 50
        Me.JWDZYW.Name = "JWDZYW"
        Me.JWDZYW.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WJNSRBM
        '
        Me.WJNSRBM.DataPropertyName = "WJNSRBM"
        Me.WJNSRBM.HeaderText = "外籍纳税人编码"
        Me.WJNSRBM.MaxInputLength = 10
        Me.WJNSRBM.Name = "WJNSRBM"
        Me.WJNSRBM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'LDJYZHM
        '
        Me.LDJYZHM.DataPropertyName = "LDJYZHM"
        Me.LDJYZHM.HeaderText = "劳动就业证号码"
        Me.LDJYZHM.MaxInputLength = 10
        Me.LDJYZHM.Name = "LDJYZHM"
        Me.LDJYZHM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WJZY
        '
        Me.WJZY.DataPropertyName = "ZY"
        Me.WJZY.HeaderText = "职业"
        Me.WJZY.Name = "WJZY"
        Me.WJZY.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'JNZW
        '
        Me.JNZW.DataPropertyName = "JNZW"
        Me.JNZW.HeaderText = "境内职务"
        Me.JNZW.Name = "JNZW"
        '
        'JWZW
        '
        Me.JWZW.DataPropertyName = "JWZW"
        Me.JWZW.HeaderText = "境外职务"
        Me.JWZW.MaxInputLength = 15
        Me.JWZW.Name = "JWZW"
        Me.JWZW.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.JWZW.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'SFYRJ
        '
        Me.SFYRJ.DataPropertyName = "SFYRJ"
        Me.SFYRJ.HeaderText = "是否已入境"
        Me.SFYRJ.Name = "SFYRJ"
        '
        'RJSJ
        '
        Me.RJSJ.DataPropertyName = "RJSJ"
        Me.RJSJ.HeaderText = "入境时间"
        Me.RJSJ.Name = "RJSJ"
        Me.RJSJ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'RZQX
        '
        Me.RZQX.DataPropertyName = "RZQX"
        Me.RZQX.HeaderText = "任职期限"
        Me.RZQX.MaxInputLength = 15
        Me.RZQX.Name = "RZQX"
        Me.RZQX.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'YJZHSJ
        '
        Me.YJZHSJ.DataPropertyName = "YJZHSJ"
        Me.YJZHSJ.HeaderText = "预计在华时间"
        Me.YJZHSJ.MaxInputLength = 10
        Me.YJZHSJ.Name = "YJZHSJ"
        Me.YJZHSJ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'YJLJSJ
        '
        Me.YJLJSJ.DataPropertyName = "YJLJSJ"
        Me.YJLJSJ.HeaderText = "预计离境时间"
        Me.YJLJSJ.MaxInputLength = 20
        Me.YJLJSJ.Name = "YJLJSJ"
        Me.YJLJSJ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JNRZDW
        '
        Me.JNRZDW.DataPropertyName = "JNRZDW"
        Me.JNRZDW.HeaderText = "境内任职单位名称"
        Me.JNRZDW.MaxInputLength = 50
        Me.JNRZDW.Name = "JNRZDW"
        Me.JNRZDW.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JNRZDWDZ
        '
        Me.JNRZDWDZ.DataPropertyName = "JNRZDWDZ"
        Me.JNRZDWDZ.HeaderText = "境内任职单位地址"
        Me.JNRZDWDZ.MaxInputLength = 50
        Me.JNRZDWDZ.Name = "JNRZDWDZ"
        Me.JNRZDWDZ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JNRZDWSWDJH
        '
        Me.JNRZDWSWDJH.DataPropertyName = "JNRZDWSWDJH"
        Me.JNRZDWSWDJH.HeaderText = "境内任职单位税务登记号"
        Me.JNRZDWSWDJH.MaxInputLength = 15
        Me.JNRZDWSWDJH.Name = "JNRZDWSWDJH"
        Me.JNRZDWSWDJH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JNRZDWYB
        '
        Me.JNRZDWYB.DataPropertyName = "JNRZDWYB"
        Me.JNRZDWYB.HeaderText = "境内任职单位邮政编码"
        Me.JNRZDWYB.MaxInputLength = 6
        Me.JNRZDWYB.Name = "JNRZDWYB"
        Me.JNRZDWYB.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JNRZDWLXDH
        '
        Me.JNRZDWLXDH.DataPropertyName = "JNRZDWLXDH"
        Me.JNRZDWLXDH.HeaderText = "境内任职单位联系电话"
        Me.JNRZDWLXDH.MaxInputLength = 15
        Me.JNRZDWLXDH.Name = "JNRZDWLXDH"
        Me.JNRZDWLXDH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JNSPDW
        '
        Me.JNSPDW.DataPropertyName = "JNSPDW"
        Me.JNSPDW.HeaderText = "境内受聘或签约单位名称"
        Me.JNSPDW.MaxInputLength = 50
        Me.JNSPDW.Name = "JNSPDW"
        Me.JNSPDW.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JNSPDWDZ
        '
        Me.JNSPDWDZ.DataPropertyName = "JNSPDWDZ"
        Me.JNSPDWDZ.HeaderText = "境内受聘或签约单位地址"
        Me.JNSPDWDZ.MaxInputLength = 50
        Me.JNSPDWDZ.Name = "JNSPDWDZ"
        Me.JNSPDWDZ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JNSPDWSWDJH
        '
        Me.JNSPDWSWDJH.DataPropertyName = "JNSPDWSWDJH"
        Me.JNSPDWSWDJH.HeaderText = "境内受聘或签约单位税务登记号"
        Me.JNSPDWSWDJH.MaxInputLength = 25
        Me.JNSPDWSWDJH.Name = "JNSPDWSWDJH"
        Me.JNSPDWSWDJH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JNSPDWYB
        '
        Me.JNSPDWYB.DataPropertyName = "JNSPDWYB"
        Me.JNSPDWYB.HeaderText = "境内受聘或签约单位邮政编码"
        Me.JNSPDWYB.MaxInputLength = 25
        Me.JNSPDWYB.Name = "JNSPDWYB"
        Me.JNSPDWYB.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JNSPDWLXDH
        '
        Me.JNSPDWLXDH.DataPropertyName = "JNSPDWLXDH"
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        Me.JNSPDWLXDH.DefaultCellStyle = DataGridViewCellStyle6
        Me.JNSPDWLXDH.HeaderText = "境内受聘或签约单位联系电话"
        Me.JNSPDWLXDH.MaxInputLength = 25
        Me.JNSPDWLXDH.Name = "JNSPDWLXDH"
        Me.JNSPDWLXDH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JWPQGSMC
        '
        Me.JWPQGSMC.DataPropertyName = "JWPQGSMC"
        Me.JWPQGSMC.HeaderText = "境外派遣公司名称中文"
        Me.JWPQGSMC.MaxInputLength = 100
        Me.JWPQGSMC.Name = "JWPQGSMC"
        Me.JWPQGSMC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JWPQGSMCYW
        '
        Me.JWPQGSMCYW.DataPropertyName = "JWPQGSMCYW"
        Me.JWPQGSMCYW.HeaderText = "境外派遣公司名称英文"
        Me.JWPQGSMCYW.MaxInputLength = 100
        Me.JWPQGSMCYW.Name = "JWPQGSMCYW"
        Me.JWPQGSMCYW.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JWPQGSDZ
        '
        Me.JWPQGSDZ.DataPropertyName = "JWPQGSDZ"
        Me.JWPQGSDZ.HeaderText = "境外派遣公司地址中文"
        Me.JWPQGSDZ.MaxInputLength = 100
        Me.JWPQGSDZ.Name = "JWPQGSDZ"
        Me.JWPQGSDZ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JWPQGSDZYW
        '
        Me.JWPQGSDZYW.DataPropertyName = "JWPQGSDZYW"
        Me.JWPQGSDZYW.HeaderText = "境外派遣公司地址英文"
        Me.JWPQGSDZYW.MaxInputLength = 100
        Me.JWPQGSDZYW.Name = "JWPQGSDZYW"
        Me.JWPQGSDZYW.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JWZFD
        '
        Me.JWZFD.DataPropertyName = "JWZFD"
        Me.JWZFD.HeaderText = "境外支付地"
        Me.JWZFD.Name = "JWZFD"
        Me.JWZFD.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'JNZFD
        '
        Me.JNZFD.DataPropertyName = "JNZFD"
        Me.JNZFD.HeaderText = "境内支付地"
        Me.JNZFD.MaxInputLength = 25
        Me.JNZFD.Name = "JNZFD"
        Me.JNZFD.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'WJSFGY
        '
        Me.WJSFGY.DataPropertyName = "SFGY"
        Me.WJSFGY.HeaderText = "是否雇员"
        Me.WJSFGY.Name = "WJSFGY"
        Me.WJSFGY.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'SFDS
        '
        Me.SFDS.DataPropertyName = "SFDS"
        Me.SFDS.HeaderText = "是否董事"
        Me.SFDS.Name = "SFDS"
        Me.SFDS.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'FDF
        '
        Me.FDF.DataPropertyName = "FDF"
        Me.FDF.HeaderText = "负担方"
        Me.FDF.Name = "FDF"
        Me.FDF.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'YJLJSFKYQ
        '
        Me.YJLJSFKYQ.DataPropertyName = "YJLJSFKYQ"
        Me.YJLJSFKYQ.HeaderText = "预计离境时间是否可预期"
        Me.YJLJSFKYQ.Name = "YJLJSFKYQ"
        Me.YJLJSFKYQ.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'StaffsInpForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 462)
        Me.Controls.Add(Me.tabctl_gsjcxx)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "StaffsInpForm"
        Me.Text = "个税职工基础信息录入"
        Me.tabpage_wjryxx.ResumeLayout(False)
        CType(Me.dgv_wjry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabpage_fwjry.ResumeLayout(False)
        CType(Me.dgv_fwjry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabctl_gsjcxx.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tabpage_wjryxx As System.Windows.Forms.TabPage
    Friend WithEvents btn_wj_save As System.Windows.Forms.Button
    Private WithEvents dgv_wjry As System.Windows.Forms.DataGridView
    Friend WithEvents btn_wj_add As System.Windows.Forms.Button
    Friend WithEvents btn_wj_clr As System.Windows.Forms.Button
    Friend WithEvents tabpage_fwjry As System.Windows.Forms.TabPage
    Friend WithEvents btn_fwj_save As System.Windows.Forms.Button
    Private WithEvents dgv_fwjry As System.Windows.Forms.DataGridView
    Friend WithEvents btn_fwj_add As System.Windows.Forms.Button
    Friend WithEvents btn_fwj_clr As System.Windows.Forms.Button
    Friend WithEvents tabctl_gsjcxx As System.Windows.Forms.TabControl
    Friend WithEvents XH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents XM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SFZLX As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents SFZHM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ZY As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ZW As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents NDWSZSDFS As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents WSZMYJDZ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents YZBM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HJSZDDZ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents XL As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DBGJTSHY As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents LXDH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents YLBXJ As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents YLBX As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ZFGJJ As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents SYBXJ As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents SFGY As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents GZDW As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WJXH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ZWM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents YWM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ZJLX As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ZJHM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CSRQ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GJ As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents XB As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents TXDZ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WJLXDH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents YB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WJGZDW As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CSDZW As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CSDYW As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JWDZZW As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JWDZYW As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WJNSRBM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LDJYZHM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WJZY As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents JNZW As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents JWZW As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SFYRJ As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents RJSJ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RZQX As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents YJZHSJ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents YJLJSJ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JNRZDW As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JNRZDWDZ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JNRZDWSWDJH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JNRZDWYB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JNRZDWLXDH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JNSPDW As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JNSPDWDZ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JNSPDWSWDJH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JNSPDWYB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JNSPDWLXDH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JWPQGSMC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JWPQGSMCYW As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JWPQGSDZ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JWPQGSDZYW As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JWZFD As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents JNZFD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WJSFGY As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents SFDS As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents FDF As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents YJLJSFKYQ As System.Windows.Forms.DataGridViewComboBoxColumn
End Class
