' Shows twelve grids of income records and sets them up as either editable or read-only. The
' constructor picks the mode from its flag: read-only mode hides every save button and stretches
' each grid to fill its area. On load, each source list entry is copied into a new object in a
' per-grid working list, and that list becomes the grid's DataSource. Combo-box columns get their
' choices from the lookup lists of gsConstModel.getGsConst. Only in editable mode does each grid
' get a frozen delete-button column inserted at index 0, and clicks on it go to
' dgv_CellContentClick, which removes the row's item from the bound list.
Imports System.ComponentModel

Partial Public Class IncomesInpForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 构造函数
    ''' </summary>
    ''' <param name="pIsChanges">是否允许修改</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pIsChanges As Boolean)
        color_zc = Color.FromArgb(204, 255, 255)
        color_sr = Color.FromArgb(255, 0, 0)
        color_mssr = Color.FromArgb(255, 0, 255)
        color_yxkc = Color.FromArgb(0, 128, 0)
        color_kcbz = Color.FromArgb(204, 153, 255)
        color_jxe = Color.FromArgb(255, 255, 0)
        color_se = Color.FromArgb(0, 204, 255)
        color_wjqt = Color.FromArgb(204, 255, 204)
        ' Field defaults are set before InitializeComponent. Any handler the designer code
        ' triggers therefore sees isSave as True and wjSelectRow as -1, not the type defaults of
        ' False and 0.
        isSave = True
        colorStart = 1
        wjSelectRow = -1
        InitializeComponent()
        ' From here isSave holds the caller's choice: True keeps the grids editable and False
        ' makes them read-only. IncomesInpForm_Load reads the same field to decide whether delete
        ' columns are added.
        isSave = pIsChanges
        If Not isSave Then
            ' With the size handler detached, only the Fill docking set below sizes each grid when
            ' the form is resized.
            RemoveHandler Me.SizeChanged, AddressOf IncomesInpForm_SizeChanged
            ' Each of the twelve button-and-grid pairs gets the same four changes. The save button
            ' is hidden, the grid fills its container, cells can't be edited, and the blank
            ' new-row placeholder is not shown, so no records can be added.
            btn_zcgz_save.Visible = False
            dgv_fwj_zcgz.Dock = DockStyle.Fill
            dgv_fwj_zcgz.ReadOnly = True
            dgv_fwj_zcgz.AllowUserToAddRows = False
            btn_wjmx_save.Visible = False
            dgv_wj_srmx.Dock = DockStyle.Fill
            dgv_wj_srmx.ReadOnly = True
            dgv_wj_srmx.AllowUserToAddRows = False
            btn_tzbf_save.Visible = False
            dgv_fwj_tzbf.Dock = DockStyle.Fill
            dgv_fwj_tzbf.ReadOnly = True
            dgv_fwj_tzbf.AllowUserToAddRows = False
            btn_ntbc_save.Visible = False
            dgv_fwj_ntbc.Dock = DockStyle.Fill
            dgv_fwj_ntbc.ReadOnly = True
            dgv_fwj_ntbc.AllowUserToAddRows = False
            btn_jcht_save.Visible = False
            dgv_fwj_jcht.Dock = DockStyle.Fill
            dgv_fwj_jcht.ReadOnly = True
            dgv_fwj_jcht.AllowUserToAddRows = False
            btn_tshy_save.Visible = False
            dgv_fwj_tshy.Dock = DockStyle.Fill
            dgv_fwj_tshy.ReadOnly = True
            dgv_fwj_tshy.AllowUserToAddRows = False
            btn_qnjj_save.Visible = False
            dgv_fwj_qnjj.Dock = DockStyle.Fill
            dgv_fwj_qnjj.ReadOnly = True
            dgv_fwj_qnjj.AllowUserToAddRows = False
            btn_zfnj_save.Visible = False
            dgv_fwj_zfnj.Dock = DockStyle.Fill
            dgv_fwj_zfnj.ReadOnly = True
            dgv_fwj_zfnj.AllowUserToAddRows = False
            btn_jfnj_save.Visible = False
            dgv_fwj_jfnj.Dock = DockStyle.Fill
            dgv_fwj_jfnj.ReadOnly = True
            dgv_fwj_jfnj.AllowUserToAddRows = False
            btn_dbgry_save.Visible = False
            dgv_fwj_dbgry.Dock = DockStyle.Fill
            dgv_fwj_dbgry.ReadOnly = True
            dgv_fwj_dbgry.AllowUserToAddRows = False
            btn_gpqq_save.Visible = False
            dgv_fwj_gpqq.Dock = DockStyle.Fill
            dgv_fwj_gpqq.ReadOnly = True
            dgv_fwj_gpqq.AllowUserToAddRows = False
            btn_fgz_save.Visible = False
            dgv_fwj_fgz.Dock = DockStyle.Fill
            dgv_fwj_fgz.ReadOnly = True
            dgv_fwj_fgz.AllowUserToAddRows = False
            ' colorStart is 1 in editable mode, where Load puts a button column at index 0, and 0
            ' in read-only mode, where no such column is added.
            colorStart = 0
        End If
    End Sub

#Region "文件-资产-工资薪金所得"

    ''' <summary>
    ''' DataGridView中单元格单击事件处理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgv_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' RowIndex -1 is the column header row, which has no item behind it in the bound list.
        If -1 = e.RowIndex Then
            Return
        End If

        ' Column 0 is the delete-button column. Load inserts it and attaches this handler only in
        ' editable mode, so in read-only mode this code never runs.
        If 0 = e.ColumnIndex Then
            ' The new-row placeholder has no item in the bound list, so removing at its index
            ' would go past the end of the list.
            If sender.Rows(e.RowIndex).IsNewRow Then
                Return
            End If
            ' sender is typed as Object, so DataSource is resolved late bound. This one handler
            ' therefore serves every grid it is attached to. Removing from the bound list removes
            ' the row on .NET and on Mono alike.
            sender.DataSource.RemoveAt(e.RowIndex)
        End If
    End Sub

#End Region

#Region "初始化控件设置"
    ''' <summary>
    ''' 窗体加载时初始化控件设置
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub IncomesInpForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' gsc supplies every lookup list that the combo-box columns below use as their choices.
        Dim gsc As gsConstModel = gsConstModel.getGsConst
        ' 将全局数据定义中的数据拷贝到本地定义，供本地使用
        For i As Int32 = 0 To fwjZcgzLst.Count - 1
            ' The grid is bound to fresh objects filled by setAllValue, not to the entries of
            ' fwjZcgzLst. Grid edits and deletions therefore change only FwjZcgzTempList. An empty
            ' source list makes the loop run zero times and leaves the grid empty.
            Dim abcd As IncomeDetailRecord = New IncomeDetailRecord
            abcd.setAllValue(fwjZcgzLst(i))
            FwjZcgzTempList.Add(abcd)
        Next
        'DataGridViewComboBoxColumn
        Me.dgv_fwj_zcgz.DataSource = Me.FwjZcgzTempList
        ' Columns(1) is read before the delete column is inserted at index 0 further down. After
        ' that insertion the same combo column would be at index 2, so this setup must stay above
        ' the insertion. CType throws if the column at this index is not a combo-box column.
        Dim cbb_zlx As DataGridViewComboBoxColumn = CType(dgv_fwj_zcgz.Columns(1), DataGridViewComboBoxColumn)
        cbb_zlx.DataSource = gsc._htFwjZzlx
        ' Each item in the lookup list must expose VAL and DISP properties. The cell keeps the VAL
        ' that matches its bound value and shows the DISP beside it.
        cbb_zlx.ValueMember = "VAL"
        cbb_zlx.DisplayMember = "DISP"

        'DataGridViewComboBoxColumn
        Dim cbb_zlx2 As DataGridViewComboBoxColumn = CType(dgv_wj_srmx.Columns(1), DataGridViewComboBoxColumn)
        ' For dgv_wj_srmx the combo columns are set up before the grid gets its DataSource. The
        ' other grids bind first and set up the combo afterwards, and both orders appear to be
        ' accepted here.
        cbb_zlx2.DataSource = gsc._htWjZzlx
        cbb_zlx2.ValueMember = "VAL"
        cbb_zlx2.DisplayMember = "DISP"

        'DataGridViewComboBoxColumn
        Dim cbb_tf As DataGridViewComboBoxColumn = CType(dgv_wj_srmx.Columns("wj_sfmwn"), DataGridViewComboBoxColumn)
        ' Columns looked up by name, like wj_sfmwn and wj_sdxm, stay correct whatever the delete
        ' column does to the indexes.
        cbb_tf.DataSource = gsc._htTF
        cbb_tf.ValueMember = "VAL"
        cbb_tf.DisplayMember = "DISP"
        'DataGridViewComboBoxColumn
        Dim cbb_sdxm As DataGridViewComboBoxColumn = CType(dgv_wj_srmx.Columns("wj_sdxm"), DataGridViewComboBoxColumn)
        cbb_sdxm.DataSource = gsc._htWjSDXM
        cbb_sdxm.ValueMember = "VAL"
        cbb_sdxm.DisplayMember = "DISP"

        ' Same copying step as above: each wjSrmxLst entry goes into a new ForeignTaxpayerIncome,
        ' and only these copies are bound to the grid.
        For i As Int32 = 0 To wjSrmxLst.Count - 1
            Dim abcd As ForeignTaxpayerIncome = New ForeignTaxpayerIncome
            abcd.setAllValue(wjSrmxLst(i))
            WjIncomeDetailTempList.Add(abcd)
        Next
        Me.dgv_wj_srmx.DataSource = WjIncomeDetailTempList

        'dgv_fwj_tzbf
        For i As Int32 = 0 To fwjTzbfLst.Count - 1
            Dim abcd As GsGzmxFwjBfsr = New GsGzmxFwjBfsr
            abcd.setAllValue(fwjTzbfLst(i))
            FwjTzbfTempList.Add(abcd)
        Next
        Me.dgv_fwj_tzbf.DataSource = Me.FwjTzbfTempList
        ' The remaining grids repeat one pattern: copy the records, bind the working list, then
        ' set up the combo at index 1. Every one of them shares the _htFwjZzlx lookup list.
        Dim cbb_zlx10 As DataGridViewComboBoxColumn = CType(Me.dgv_fwj_tzbf.Columns(1), DataGridViewComboBoxColumn)
        cbb_zlx10.DataSource = gsc._htFwjZzlx
        cbb_zlx10.ValueMember = "VAL"
        cbb_zlx10.DisplayMember = "DISP"

        'dgv_fwj_ntbc
        For i As Int32 = 0 To fwjNtbcLst.Count - 1
            Dim abcd As EarlyRetirementCompensation = New EarlyRetirementCompensation
            abcd.setAllValue(fwjNtbcLst(i))
            fwjNtbcLst_tmp.Add(abcd)
        Next
        Me.dgv_fwj_ntbc.DataSource = Me.fwjNtbcLst_tmp
        Dim cbb_zlx6 As DataGridViewComboBoxColumn = CType(Me.dgv_fwj_ntbc.Columns(1), DataGridViewComboBoxColumn)
        cbb_zlx6.DataSource = gsc._htFwjZzlx
        cbb_zlx6.ValueMember = "VAL"
        cbb_zlx6.DisplayMember = "DISP"

        'dgv_fwj_jcht
        For i As Int32 = 0 To fwjJchtLst.Count - 1
            Dim abcd As TerminationCompensationRecord = New TerminationCompensationRecord
            abcd.setAllValue(fwjJchtLst(i))
            fwjJchtLst_tmp.Add(abcd)
        Next
        Me.dgv_fwj_jcht.DataSource = Me.fwjJchtLst_tmp
        Dim cbb_zlx3 As DataGridViewComboBoxColumn = CType(Me.dgv_fwj_jcht.Columns(1), DataGridViewComboBoxColumn)
        cbb_zlx3.DataSource = gsc._htFwjZzlx
        cbb_zlx3.ValueMember = "VAL"
        cbb_zlx3.DisplayMember = "DISP"

        'dgv_fwj_tshy
        For i As Int32 = 0 To fwjTshyLst.Count - 1
            Dim abcd As SpecialIndustryIncome = New SpecialIndustryIncome
            abcd.setAllValue(fwjTshyLst(i))
            fwjTshyLst_tmp.Add(abcd)
        Next
        Me.dgv_fwj_tshy.DataSource = Me.fwjTshyLst_tmp
        Dim cbb_zlx4 As DataGridViewComboBoxColumn = CType(Me.dgv_fwj_tshy.Columns(1), DataGridViewComboBoxColumn)
        cbb_zlx4.DataSource = gsc._htFwjZzlx
        cbb_zlx4.ValueMember = "VAL"
        cbb_zlx4.DisplayMember = "DISP"

        'dgv_fwj_qnjj
        For i As Int32 = 0 To fwjQnjjLst.Count - 1
            Dim abcd As AnnualBonusRecord = New AnnualBonusRecord
            abcd.setAllValue(fwjQnjjLst(i))
            FwjQnjjTempList.Add(abcd)
        Next
        Me.dgv_fwj_qnjj.DataSource = Me.FwjQnjjTempList
        Dim cbb_zlx5 As DataGridViewComboBoxColumn = CType(Me.dgv_fwj_qnjj.Columns(1), DataGridViewComboBoxColumn)
        cbb_zlx5.DataSource = gsc._htFwjZzlx
        cbb_zlx5.ValueMember = "VAL"
        cbb_zlx5.DisplayMember = "DISP"

        'dgv_fwj_zfnj
        For i As Int32 = 0 To fwjZfnjLst.Count - 1
            Dim abcd As AnnuityWithholdingRecord = New AnnuityWithholdingRecord
            abcd.setAllValue(fwjZfnjLst(i))
            FwjZfnjTempList.Add(abcd)
        Next
        Me.dgv_fwj_zfnj.DataSource = Me.FwjZfnjTempList
        Dim cbb_zlx7 As DataGridViewComboBoxColumn = CType(Me.dgv_fwj_zfnj.Columns(1), DataGridViewComboBoxColumn)
        cbb_zlx7.DataSource = gsc._htFwjZzlx
        cbb_zlx7.ValueMember = "VAL"
        cbb_zlx7.DisplayMember = "DISP"
        ' dgv_fwj_zfnj has a second combo column, found by the name zfnj_zffs, whose choices come
        ' from _htZFFS.
        Dim cbb_zffs As DataGridViewComboBoxColumn = CType(Me.dgv_fwj_zfnj.Columns("zfnj_zffs"), DataGridViewComboBoxColumn)
        cbb_zffs.DataSource = gsc._htZFFS
        cbb_zffs.ValueMember = "VAL"
        cbb_zffs.DisplayMember = "DISP"

        'dgv_fwj_jfnj
        For i As Int32 = 0 To fwjJfnjLst.Count - 1
            Dim abcd As AnnuityIncomeRecord = New AnnuityIncomeRecord
            abcd.setAllValue(fwjJfnjLst(i))
            FwjJfnjTempList.Add(abcd)
        Next
        Me.dgv_fwj_jfnj.DataSource = Me.FwjJfnjTempList
        Dim cbb_zlx8 As DataGridViewComboBoxColumn = CType(Me.dgv_fwj_jfnj.Columns(1), DataGridViewComboBoxColumn)
        cbb_zlx8.DataSource = gsc._htFwjZzlx
        cbb_zlx8.ValueMember = "VAL"
        cbb_zlx8.DisplayMember = "DISP"

        'DataGridView dgv_fwj_dbgry
        For i As Int32 = 0 To fwjDbgryLst.Count - 1
            Dim abcd As SalesPackageWageRecord = New SalesPackageWageRecord
            abcd.setAllValue(fwjDbgryLst(i))
            fwjDbgryLst_tmp.Add(abcd)
        Next
        Me.dgv_fwj_dbgry.DataSource = Me.fwjDbgryLst_tmp
        Dim cbb_zlx13 As DataGridViewComboBoxColumn = CType(Me.dgv_fwj_dbgry.Columns(1), DataGridViewComboBoxColumn)
        cbb_zlx13.DataSource = gsc._htFwjZzlx
        cbb_zlx13.ValueMember = "VAL"
        cbb_zlx13.DisplayMember = "DISP"

        'DataGridView  dgv_fwj_gpqq
        For i As Int32 = 0 To fwjGpqqLst.Count - 1
            Dim abcd As StockOptionExerciseIncome = New StockOptionExerciseIncome
            abcd.setAllValue(fwjGpqqLst(i))
            FwjGpqqTempList.Add(abcd)
        Next
        Me.dgv_fwj_gpqq.DataSource = FwjGpqqTempList
        Dim cbb_zlx9 As DataGridViewComboBoxColumn = CType(Me.dgv_fwj_gpqq.Columns(1), DataGridViewComboBoxColumn)
        cbb_zlx9.DataSource = gsc._htFwjZzlx
        cbb_zlx9.ValueMember = "VAL"
        cbb_zlx9.DisplayMember = "DISP"

        'DataGridView dgv_fwj_fgz
        For i As Int32 = 0 To fwjFgzLst.Count - 1
            Dim abcd As NonSalaryIncomeRecord = New NonSalaryIncomeRecord
            abcd.setAllValue(fwjFgzLst(i))
            fwjFgzLst_tmp.Add(abcd)
        Next
        Me.dgv_fwj_fgz.DataSource = fwjFgzLst_tmp
        Dim cbb_zlx11 As DataGridViewComboBoxColumn = CType(Me.dgv_fwj_fgz.Columns(1), DataGridViewComboBoxColumn)
        cbb_zlx11.DataSource = gsc._htFwjZzlx
        cbb_zlx11.ValueMember = "VAL"
        cbb_zlx11.DisplayMember = "DISP"
        '所得项目
        Dim cbb_sdxm2 As DataGridViewComboBoxColumn = CType(Me.dgv_fwj_fgz.Columns("fgz_sdxm"), DataGridViewComboBoxColumn)
        ' dgv_fwj_fgz also has a named combo column, fgz_sdxm, whose choices come from _htFwjSDXM.
        ' The foreign-income grid instead uses _htWjSDXM.
        cbb_sdxm2.DataSource = gsc._htFwjSDXM
        cbb_sdxm2.ValueMember = "VAL"
        cbb_sdxm2.DisplayMember = "DISP"

        ' The edit-end and formatting handlers are attached to all twelve grids before the mode
        ' check. They therefore run in read-only mode as well.
        For Each g As DataGridView In {dgv_fwj_zcgz, dgv_wj_srmx, dgv_fwj_tzbf, dgv_fwj_ntbc, dgv_fwj_jcht, dgv_fwj_tshy, dgv_fwj_qnjj, dgv_fwj_zfnj, dgv_fwj_jfnj, dgv_fwj_dbgry, dgv_fwj_gpqq, dgv_fwj_fgz}
            AddHandler g.CellEndEdit, AddressOf cmb_CellEndEdit
            AddHandler g.CellFormatting, AddressOf cmb_CellFormatting
        Next

        ' Read-only mode stops here. No delete column is added and no click handler is attached.
        If Not Me.isSave Then
            Return
        End If

        ' The button column has no DataPropertyName, so its cells stay unbound and hold null.
        Dim btnColumn As New DataGridViewButtonColumn
        btnColumn.HeaderText = "操作"
        ' The string "60" is converted implicitly to the Integer Width.
        btnColumn.Width = "60"
        ' Because every cell value in the column is null, NullValue is the caption shown on each
        ' button.
        btnColumn.DefaultCellStyle.NullValue = "删除此行"
        btnColumn.Name = "ZCGZCZ"
        ' Being frozen keeps the delete button in view while the user scrolls the other columns
        ' sideways.
        btnColumn.Frozen = True
        ' Inserting at index 0 moves every designer column one place to the right. That is why
        ' dgv_CellContentClick checks for column 0.
        dgv_fwj_zcgz.Columns.Insert(0, btnColumn)
        ' dgv_CellContentClick is shared by every grid, and sender tells it which grid's list to
        ' remove from.
        AddHandler dgv_fwj_zcgz.CellContentClick, AddressOf dgv_CellContentClick


        ' The same delete column, differing only in its Name, is added to each of the remaining
        ' eleven grids. Each name ends in CZ and is unique within its own grid.
        Dim btnColumn2 As New DataGridViewButtonColumn
        btnColumn2.HeaderText = "操作"
        btnColumn2.Width = "60"
        btnColumn2.DefaultCellStyle.NullValue = "删除此行"
        btnColumn2.Name = "WJCZ"
        btnColumn2.Frozen = True
        dgv_wj_srmx.Columns.Insert(0, btnColumn2)
        AddHandler dgv_wj_srmx.CellContentClick, AddressOf dgv_CellContentClick

        Dim btnColumn10 As New DataGridViewButtonColumn
        btnColumn10.HeaderText = "操作"
        btnColumn10.Width = "60"
        btnColumn10.DefaultCellStyle.NullValue = "删除此行"
        btnColumn10.Name = "TZBFCZ"
        btnColumn10.Frozen = True
        dgv_fwj_tzbf.Columns.Insert(0, btnColumn10)
        AddHandler dgv_fwj_tzbf.CellContentClick, AddressOf dgv_CellContentClick

        Dim btnColumn6 As New DataGridViewButtonColumn
        btnColumn6.HeaderText = "操作"
        btnColumn6.Width = "60"
        btnColumn6.DefaultCellStyle.NullValue = "删除此行"
        btnColumn6.Name = "NTBCCZ"
        btnColumn6.Frozen = True
        dgv_fwj_ntbc.Columns.Insert(0, btnColumn6)
        AddHandler dgv_fwj_ntbc.CellContentClick, AddressOf dgv_CellContentClick

        Dim btnColumn3 As New DataGridViewButtonColumn
        btnColumn3.HeaderText = "操作"
        btnColumn3.Width = "60"
        btnColumn3.DefaultCellStyle.NullValue = "删除此行"
        btnColumn3.Name = "JCHTCZ"
        btnColumn3.Frozen = True
        dgv_fwj_jcht.Columns.Insert(0, btnColumn3)
        AddHandler dgv_fwj_jcht.CellContentClick, AddressOf dgv_CellContentClick

        Dim btnColumn4 As New DataGridViewButtonColumn
        btnColumn4.HeaderText = "操作"
        btnColumn4.Width = "60"
        btnColumn4.DefaultCellStyle.NullValue = "删除此行"
        btnColumn4.Name = "TSHYCZ"
        btnColumn4.Frozen = True
        dgv_fwj_tshy.Columns.Insert(0, btnColumn4)
        AddHandler dgv_fwj_tshy.CellContentClick, AddressOf dgv_CellContentClick

        Dim btnColumn5 As New DataGridViewButtonColumn
        btnColumn5.HeaderText = "操作"
        btnColumn5.Width = "60"
        btnColumn5.DefaultCellStyle.NullValue = "删除此行"
        btnColumn5.Name = "QNJJCZ"
        btnColumn5.Frozen = True
        dgv_fwj_qnjj.Columns.Insert(0, btnColumn5)
        AddHandler dgv_fwj_qnjj.CellContentClick, AddressOf dgv_CellContentClick

        Dim btnColumn7 As New DataGridViewButtonColumn
        btnColumn7.HeaderText = "操作"
        btnColumn7.Width = "60"
        btnColumn7.DefaultCellStyle.NullValue = "删除此行"
        btnColumn7.Name = "ZFNJCZ"
        btnColumn7.Frozen = True
        dgv_fwj_zfnj.Columns.Insert(0, btnColumn7)
        AddHandler dgv_fwj_zfnj.CellContentClick, AddressOf dgv_CellContentClick

        Dim btnColumn8 As New DataGridViewButtonColumn
        btnColumn8.HeaderText = "操作"
        btnColumn8.Width = "60"
        btnColumn8.DefaultCellStyle.NullValue = "删除此行"
        btnColumn8.Name = "JFNJCZ"
        btnColumn8.Frozen = True
        dgv_fwj_jfnj.Columns.Insert(0, btnColumn8)
        AddHandler dgv_fwj_jfnj.CellContentClick, AddressOf dgv_CellContentClick

        Dim btnColumn9 As New DataGridViewButtonColumn
        btnColumn9.HeaderText = "操作"
        btnColumn9.Width = "60"
        btnColumn9.DefaultCellStyle.NullValue = "删除此行"
        btnColumn9.Name = "DBGRYCZ"
        btnColumn9.Frozen = True
        dgv_fwj_dbgry.Columns.Insert(0, btnColumn9)
        AddHandler dgv_fwj_dbgry.CellContentClick, AddressOf dgv_CellContentClick

        Dim btnColumn11 As New DataGridViewButtonColumn
        btnColumn11.HeaderText = "操作"
        btnColumn11.Width = "60"
        btnColumn11.DefaultCellStyle.NullValue = "删除此行"
        btnColumn11.Name = "GPQQCZ"
        btnColumn11.Frozen = True
        dgv_fwj_gpqq.Columns.Insert(0, btnColumn11)
        AddHandler dgv_fwj_gpqq.CellContentClick, AddressOf dgv_CellContentClick

        Dim btnColumn12 As New DataGridViewButtonColumn
        btnColumn12.HeaderText = "操作"
        btnColumn12.Width = "60"
        btnColumn12.DefaultCellStyle.NullValue = "删除此行"
        btnColumn12.Name = "FGZCZ"
        btnColumn12.Frozen = True
        dgv_fwj_fgz.Columns.Insert(0, btnColumn12)
        ' dgv_fwj_fgz is the last of the twelve grids to get its delete column and click handler.
        AddHandler dgv_fwj_fgz.CellContentClick, AddressOf dgv_CellContentClick


    End Sub
#End Region

End Class
