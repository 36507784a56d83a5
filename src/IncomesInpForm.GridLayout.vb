' Fixes the column order and header colours of six data grids, keeps every grid's height tied to
' the form, and keeps combo-box detail columns in step with their item column. Each grid's Paint
' handler runs on every repaint and does the same three steps: it puts the operation column at
' display position 0 when isSave is set, places the named columns one after another from
' colorStart, and then tints header cells using offsets from colorStart and the shared colour
' fields. Two CellValueChanged handlers fetch a detail list from gsConstModel.getSdxmMxLst for the
' chosen item and bind it to both the detail column and the edited row's cell. cmb_CellEndEdit and
' cmb_CellFormatting are shared and carry no Handles clause, so they act only on grids whose
' events are attached to them with AddHandler; they map chosen text to stored value and stored
' value back to text.
Partial Public Class IncomesInpForm
    Inherits Form

    Private Sub dgv_fwj_qnjj_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgv_fwj_qnjj.Paint
        ' The operation column is moved to position 0 only when isSave is true; otherwise its
        ' display position stays as it is. Because this runs on every paint, any change to these
        ' columns' display order made at runtime is overwritten at the next repaint.
        If isSave Then
            Me.dgv_fwj_qnjj.Columns("QNJJCZ").DisplayIndex = 0
        End If
        ' index counts from 0, so each named column lands at display position colorStart + index.
        ' With colorStart = 1, qnjj_xm goes to 1 and qnjj_sjkjse, the fourteenth column, goes to
        ' 14. Setting one DisplayIndex can shift other columns, so the order of these assignments
        ' matters.
        Dim index As Integer = 0
        '姓名、证件类型、证件名称
        Me.dgv_fwj_qnjj.Columns("qnjj_xm").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_qnjj.Columns("qnjj_zjlx").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_qnjj.Columns("qnjj_zjhm").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_qnjj.Columns("qnjj_qnycxjj").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_qnjj.Columns("qnjj_dyzcgz").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_qnjj.Columns("qnjj_kcbz").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_qnjj.Columns("qnjj_gzykcbzce").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_qnjj.Columns("qnjj_qdsljs").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_qnjj.Columns("qnjj_ynssde").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_qnjj.Columns("qnjj_sl").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_qnjj.Columns("qnjj_sskcs").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_qnjj.Columns("qnjj_ykjse").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_qnjj.Columns("qnjj_pzjmse").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_qnjj.Columns("qnjj_sjkjse").DisplayIndex = index + colorStart

        ' Header BackColor is ignored while visual styles are on, so they are turned off first.
        ' Without this line none of the header colours below would appear.
        Me.dgv_fwj_qnjj.EnableHeadersVisualStyles = False
        Me.dgv_fwj_qnjj.ColumnHeadersDefaultCellStyle.BackColor = color_zc
        Me.dgv_fwj_qnjj.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.dgv_fwj_qnjj.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        ' This grid gets 80-pixel headers, while the other five grids use 50. EnableResizing still
        ' lets the user drag the header height.
        dgv_fwj_qnjj.ColumnHeadersHeight = 80

        ' Columns(n) selects by position in the Columns collection, not by DisplayIndex. The
        ' tinted header therefore matches the column order above only while the collection order
        ' matches it. With colorStart = 1, this call tints Columns(4).
        dgv_fwj_qnjj.Columns(colorStart + 3).HeaderCell.Style.BackColor = color_sr

        dgv_fwj_qnjj.Columns(colorStart + 5).HeaderCell.Style.BackColor = color_kcbz

        ' Tints the six headers at offsets 8 through 13 with color_se. With colorStart = 1 these
        ' are Columns(9) to Columns(14), the last six of the fourteen placed columns.
        For i = 8 To 13
            dgv_fwj_qnjj.Columns(colorStart + i).HeaderCell.Style.BackColor = color_se
        Next
    End Sub
    ''' <summary>
    ''' Same pattern as the grid above, applied to twelve named columns at offsets 0 to 11 and
    ''' 50-pixel headers. Only offset 4 gets color_sr, and offsets 7 to 11 get color_se.
    ''' </summary>
    Private Sub dgv_fwj_zfnj_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgv_fwj_zfnj.Paint
        If isSave Then
            Me.dgv_fwj_zfnj.Columns("ZFNJCZ").DisplayIndex = 0
        End If
        Dim index As Integer = 0
        '姓名、证件类型、证件名称
        Me.dgv_fwj_zfnj.Columns("zfnj_xm").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_zfnj.Columns("zfnj_zjlx").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_zfnj.Columns("zfnj_zjhm").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_zfnj.Columns("zfnj_zffs").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_zfnj.Columns("zfnj_zfje").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_zfnj.Columns("zfnj_grzhye").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_zfnj.Columns("zfnj_wsnjje").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_zfnj.Columns("zfnj_ynssde").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_zfnj.Columns("zfnj_sl").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_zfnj.Columns("zfnj_sskcs").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_zfnj.Columns("zfnj_ynse").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_zfnj.Columns("zfnj_sjkjse").DisplayIndex = index + colorStart

        Me.dgv_fwj_zfnj.EnableHeadersVisualStyles = False
        Me.dgv_fwj_zfnj.ColumnHeadersDefaultCellStyle.BackColor = color_zc
        Me.dgv_fwj_zfnj.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.dgv_fwj_zfnj.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        ' Headers are 50 pixels high and can still be resized by the user.
        dgv_fwj_zfnj.ColumnHeadersHeight = 50

        dgv_fwj_zfnj.Columns(colorStart + 4).HeaderCell.Style.BackColor = color_sr

        ' Five headers, offsets 7 to 11, get color_se. The loop's upper bound must stay equal to
        ' the last placed offset, or it tints a column outside the group or leaves one uncoloured.
        For i = 7 To 11
            dgv_fwj_zfnj.Columns(colorStart + i).HeaderCell.Style.BackColor = color_se
        Next
    End Sub
    ''' <summary>
    ''' Places seventeen named columns at offsets 0 to 16. Offsets 3 to 5 get color_sr, and only the
    ''' last column, offset 16, gets color_se.
    ''' </summary>
    Private Sub dgv_fwj_jfnj_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgv_fwj_jfnj.Paint
        If isSave Then
            Me.dgv_fwj_jfnj.Columns("JFNJCZ").DisplayIndex = 0
        End If
        Dim index As Integer = 0
        '姓名、证件类型、证件名称
        Me.dgv_fwj_jfnj.Columns("jfnj_xm").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_jfnj.Columns("jfnj_zjlx").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_jfnj.Columns("jfnj_zjhm").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_jfnj.Columns("jfnj_qtzgnjze").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_jfnj.Columns("jfnj_DWJNNJ").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_jfnj.Columns("jfnj_grjfnj").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_jfnj.Columns("jfnj_jfnjhj").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_jfnj.Columns("jfnj_dwsndgzjs").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_jfnj.Columns("jfnj_gdjfbl").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_jfnj.Columns("jfnj_abzjfnjze").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_jfnj.Columns("jfnj_grnjftje").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_jfnj.Columns("jfnj_sndbrgzjs").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_jfnj.Columns("jfnj_sndbdqgz").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_jfnj.Columns("jfnj_gdjfnjbl").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_jfnj.Columns("jfnj_gdjfnjbze").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_jfnj.Columns("jfnj_jfnjynssde").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_jfnj.Columns("jfnj_cbznjsr").DisplayIndex = index + colorStart

        Me.dgv_fwj_jfnj.EnableHeadersVisualStyles = False
        Me.dgv_fwj_jfnj.ColumnHeadersDefaultCellStyle.BackColor = color_zc
        Me.dgv_fwj_jfnj.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.dgv_fwj_jfnj.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        dgv_fwj_jfnj.ColumnHeadersHeight = 50

        ' Three consecutive headers, offsets 3 to 5, share color_sr. With colorStart = 1 these are
        ' Columns(4) to Columns(6).
        For i = 3 To 5
            dgv_fwj_jfnj.Columns(colorStart + i).HeaderCell.Style.BackColor = color_sr
        Next

        dgv_fwj_jfnj.Columns(colorStart + 16).HeaderCell.Style.BackColor = color_se
    End Sub
    ''' <summary>
    ''' Places eighteen named columns at offsets 0 to 17. This grid uses the most header colours:
    ''' offset 5 gets color_sr, offsets 6 to 10 get color_mssr, offset 11 gets color_jxe, offset 12
    ''' gets color_kcbz and offsets 13 to 17 get color_se.
    ''' </summary>
    Private Sub dgv_fwj_dbgry_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgv_fwj_dbgry.Paint
        If isSave Then
            Me.dgv_fwj_dbgry.Columns("DBGRYCZ").DisplayIndex = 0
        End If
        Dim index As Integer = 0
        '姓名、证件类型、证件名称
        Me.dgv_fwj_dbgry.Columns("dbgry_xm").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_dbgry.Columns("dbgry_zjlx").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_dbgry.Columns("dbgry_zjhm").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_dbgry.Columns("dbgry_cbf").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_dbgry.Columns("dbgry_ssyfs").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_dbgry.Columns("dbgry_dycbf").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_dbgry.Columns("dbgry_jbylj").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_dbgry.Columns("dbgry_ylbxj").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_dbgry.Columns("dbgry_sybxj").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_dbgry.Columns("dbgry_gsbxj").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_dbgry.Columns("dbgry_zfgjj").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_dbgry.Columns("dbgry_gyxjze").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_dbgry.Columns("dbgry_kcbz").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_dbgry.Columns("dbgry_ynssde").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_dbgry.Columns("dbgry_sl").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_dbgry.Columns("dbgry_sskcs").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_dbgry.Columns("dbgry_ykjse").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_dbgry.Columns("dbgry_sjkjse").DisplayIndex = index + colorStart

        Me.dgv_fwj_dbgry.EnableHeadersVisualStyles = False
        Me.dgv_fwj_dbgry.ColumnHeadersDefaultCellStyle.BackColor = color_zc
        Me.dgv_fwj_dbgry.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.dgv_fwj_dbgry.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        dgv_fwj_dbgry.ColumnHeadersHeight = 50

        dgv_fwj_dbgry.Columns(colorStart + 5).HeaderCell.Style.BackColor = color_sr

        ' Five consecutive headers, offsets 6 to 10, get color_mssr. The two single tints that
        ' follow take offsets 11 and 12, so the color_se range starts at 13.
        For i = 6 To 10
            dgv_fwj_dbgry.Columns(colorStart + i).HeaderCell.Style.BackColor = color_mssr
        Next
        dgv_fwj_dbgry.Columns(colorStart + 11).HeaderCell.Style.BackColor = color_jxe
        dgv_fwj_dbgry.Columns(colorStart + 12).HeaderCell.Style.BackColor = color_kcbz
        For i = 13 To 17
            dgv_fwj_dbgry.Columns(colorStart + i).HeaderCell.Style.BackColor = color_se
        Next
    End Sub
    ''' <summary>
    ''' Places ten named columns at offsets 0 to 9 with 50-pixel headers. Offset 3 gets color_sr,
    ''' and offsets 5 to 9, the last five columns, get color_se.
    ''' </summary>
    Private Sub dgv_fwj_gpqq_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgv_fwj_gpqq.Paint
        If isSave Then
            Me.dgv_fwj_gpqq.Columns("GPQQCZ").DisplayIndex = 0
        End If
        Dim index As Integer = 0
        '姓名、证件类型、证件名称
        Me.dgv_fwj_gpqq.Columns("gpqq_xm").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_gpqq.Columns("gpqq_zjlx").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_gpqq.Columns("gpqq_zjhm").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_gpqq.Columns("gpqq_xqsr").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_gpqq.Columns("gpqq_gdyfs").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_gpqq.Columns("gpqq_ynssde").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_gpqq.Columns("gpqq_sl").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_gpqq.Columns("gpqq_sskcs").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_gpqq.Columns("gpqq_ykjse").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_gpqq.Columns("gpqq_sjkjse").DisplayIndex = index + colorStart
        Me.dgv_fwj_gpqq.EnableHeadersVisualStyles = False
        Me.dgv_fwj_gpqq.ColumnHeadersDefaultCellStyle.BackColor = color_zc
        Me.dgv_fwj_gpqq.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.dgv_fwj_gpqq.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing

        dgv_fwj_gpqq.ColumnHeadersHeight = 50
        dgv_fwj_gpqq.Columns(colorStart + 3).HeaderCell.Style.BackColor = color_sr

        For i = 5 To 9
            dgv_fwj_gpqq.Columns(colorStart + i).HeaderCell.Style.BackColor = color_se
        Next
    End Sub
    ''' <summary>
    ''' Places sixteen named columns at offsets 0 to 15. Offsets 6 to 9 each get a colour of their
    ''' own (color_sr, color_kcbz, color_yxkc, color_jxe), and offsets 10 to 15 get color_se.
    ''' </summary>
    Private Sub dgv_fwj_fgz_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgv_fwj_fgz.Paint
        If isSave Then
            Me.dgv_fwj_fgz.Columns("FGZCZ").DisplayIndex = 0
        End If
        Dim index As Integer = 0
        '姓名、证件类型、证件名称
        Me.dgv_fwj_fgz.Columns("fgz_xm").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_fgz.Columns("fgz_zjlx").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_fgz.Columns("fgz_zjhm").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_fgz.Columns("fgz_gzdw").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_fgz.Columns("fgz_sdxm").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_fgz.Columns("fgz_xmmx").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_fgz.Columns("fgz_sre").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_fgz.Columns("fgz_kcbz").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_fgz.Columns("fgz_yxkcsf").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_fgz.Columns("fgz_gyxjze").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_fgz.Columns("fgz_ynssde").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_fgz.Columns("fgz_sl").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_fgz.Columns("fgz_sskcs").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_fgz.Columns("fgz_ykjse").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_fgz.Columns("fgz_pzjmse").DisplayIndex = index + colorStart
        index += 1
        Me.dgv_fwj_fgz.Columns("fgz_sjkjse").DisplayIndex = index + colorStart

        Me.dgv_fwj_fgz.EnableHeadersVisualStyles = False
        Me.dgv_fwj_fgz.ColumnHeadersDefaultCellStyle.BackColor = color_zc
        Me.dgv_fwj_fgz.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.dgv_fwj_fgz.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        dgv_fwj_fgz.ColumnHeadersHeight = 50

        dgv_fwj_fgz.Columns(colorStart + 6).HeaderCell.Style.BackColor = color_sr

        dgv_fwj_fgz.Columns(colorStart + 7).HeaderCell.Style.BackColor = color_kcbz
        dgv_fwj_fgz.Columns(colorStart + 8).HeaderCell.Style.BackColor = color_yxkc

        dgv_fwj_fgz.Columns(colorStart + 9).HeaderCell.Style.BackColor = color_jxe
        ' Six headers, offsets 10 to 15, get color_se. With colorStart = 1 these are Columns(11)
        ' to Columns(16), ending on the sixteenth placed column.
        For i = 10 To 15
            dgv_fwj_fgz.Columns(colorStart + i).HeaderCell.Style.BackColor = color_se
        Next
    End Sub
    'tab页面大小改变时自动调整
    Private Sub IncomesInpForm_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged
        ' Every grid keeps a fixed 110-pixel margin below the client area, where the save button
        ' sits, so a 600-pixel client area gives 490-pixel grids. A new grid must be added here to
        ' follow resizing.
        Me.dgv_fwj_zcgz.Height = Me.ClientSize.Height - 110
        Me.dgv_wj_srmx.Height = Me.ClientSize.Height - 110
        Me.dgv_fwj_tzbf.Height = Me.ClientSize.Height - 110
        Me.dgv_fwj_ntbc.Height = Me.ClientSize.Height - 110
        Me.dgv_fwj_jcht.Height = Me.ClientSize.Height - 110
        Me.dgv_fwj_tshy.Height = Me.ClientSize.Height - 110
        Me.dgv_fwj_qnjj.Height = Me.ClientSize.Height - 110
        Me.dgv_fwj_zfnj.Height = Me.ClientSize.Height - 110
        Me.dgv_fwj_jfnj.Height = Me.ClientSize.Height - 110
        Me.dgv_fwj_dbgry.Height = Me.ClientSize.Height - 110
        Me.dgv_fwj_gpqq.Height = Me.ClientSize.Height - 110
        Me.dgv_fwj_fgz.Height = Me.ClientSize.Height - 110
    End Sub
    '**
    '外资收入明细下拉选择
    '**
    Private Sub dgv_wj_srmx_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_wj_srmx.CellValueChanged
        ' Acts only when the changed column is wj_sdxm and a current cell exists. The item value
        ' is read from CurrentCell, not from the cell at e.RowIndex and e.ColumnIndex, so the two
        ' are taken to be the same cell.
        If dgv_wj_srmx.Columns(e.ColumnIndex).Name = "wj_sdxm" And Not Me.dgv_wj_srmx.CurrentCell Is Nothing Then
            Dim disp = Me.dgv_wj_srmx.CurrentCell.Value()

            ' The detail list for the chosen item comes from gsConstModel. DISP becomes the stored
            ' value and VAL the shown text, which are the member names that cmb_CellEndEdit and
            ' cmb_CellFormatting read back through CallByName.
            Dim jcMxConst As gsConstModel = gsConstModel.getGsConst()
            Dim zbCmbcolumn As DataGridViewComboBoxColumn = dgv_wj_srmx.Columns("wj_sdmx")
            Dim l As List(Of LookupItem)
            l = jcMxConst.getSdxmMxLst(disp)
            ' The column-level DataSource is shared by the whole column. After this runs, other
            ' rows of wj_sdmx offer the list for this row's item.
            zbCmbcolumn.DataSource = l
            zbCmbcolumn.ValueMember = "DISP"
            zbCmbcolumn.DisplayMember = "VAL"
            ' Mono's column setters reach only new rows, so the edited row's cell gets the list too.
            With CType(dgv_wj_srmx("wj_sdmx", e.RowIndex), DataGridViewComboBoxCell) : .DataSource = l : .ValueMember = "DISP" : .DisplayMember = "VAL" : End With
            ' Records the row whose detail list was refilled last.
            wjSelectRow = e.RowIndex
        End If
    End Sub
    '**
    '品目带入
    '**
    Private Sub dgv_fwj_fgz_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_fwj_fgz.CellValueChanged
        ' Matches the item column by collection index 5, not by name. Inserting or removing a
        ' column before it changes which column triggers this refill.
        If e.ColumnIndex = 5 And Not Me.dgv_fwj_fgz.CurrentCell Is Nothing Then
            Dim disp = Me.dgv_fwj_fgz.CurrentCell.Value()
            Dim jcMxConst As gsConstModel = gsConstModel.getGsConst()
            Dim mcmbcolumn As DataGridViewComboBoxColumn = Me.dgv_fwj_fgz.Columns("fgz_xmmx")
            Dim l As List(Of LookupItem)
            l = jcMxConst.getSdxmMxLst(disp)
            mcmbcolumn.DataSource = l
            mcmbcolumn.ValueMember = "DISP"
            mcmbcolumn.DisplayMember = "VAL"
            ' As in the handler above, the edited row's own cell is bound to the new list. The
            ' same DISP/VAL members are used, so the shared translation handlers work on this grid
            ' too.
            With CType(dgv_fwj_fgz("fgz_xmmx", e.RowIndex), DataGridViewComboBoxCell) : .DataSource = l : .ValueMember = "DISP" : .DisplayMember = "VAL" : End With
        End If
        ' Runs on every value change in dgv_fwj_fgz, whether or not the refill ran. It repaints
        ' the other grid, dgv_wj_srmx, not this one.
        Me.dgv_wj_srmx.Refresh()
    End Sub

    '**
    '下拉列：Mono 的 DataGridViewComboBoxCell 不按 ValueMember/DisplayMember 换算，选中后存的是显示文字，显示的是存的值。
    '编辑结束时把文字换成代码，显示时把代码换成文字；.NET 已换算好，两处都不会匹配
    '**
    Friend Shared Sub cmb_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        ' The sender is treated as the grid that raised the event. Only the edited cell at
        ' e.ColumnIndex, e.RowIndex is read and rewritten.
        Dim g As DataGridView = sender
        Dim col As DataGridViewComboBoxColumn = TryCast(g.Columns(e.ColumnIndex), DataGridViewComboBoxColumn)
        ' Leaves non-combo columns, and combo columns with no bound list, untouched.
        If col Is Nothing OrElse col.DataSource Is Nothing Then Return
        ' Scans the bound list in order and stops at the first item whose DisplayMember property
        ' equals the cell value. CallByName reads the property by name through late binding.
        ' Example: if an item has DISP "A1" and VAL "Wages" and the cell holds "Wages", the cell
        ' becomes "A1". If no item matches, the value is left as it is.
        For Each it In col.DataSource
            ' Object.Equals compares both type and value, so the text "1" does not match the
            ' integer 1. Writing the value here can raise CellValueChanged, so the item-column
            ' handlers above may run again.
            If Equals(CallByName(it, col.DisplayMember, CallType.Get), g(e.ColumnIndex, e.RowIndex).Value) Then g(e.ColumnIndex, e.RowIndex).Value = CallByName(it, col.ValueMember, CallType.Get) : Return
        Next
    End Sub
    ''' <summary>
    ''' Does the reverse of cmb_CellEndEdit. It finds the item whose ValueMember equals the stored
    ''' value and shows that item's DisplayMember, so the stored "A1" is shown as "Wages". The
    ''' cell's stored value is not changed.
    ''' </summary>
    Friend Shared Sub cmb_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
        Dim col As DataGridViewComboBoxColumn = TryCast(CType(sender, DataGridView).Columns(e.ColumnIndex), DataGridViewComboBoxColumn)
        If col Is Nothing OrElse col.DataSource Is Nothing Then Return
        For Each it In col.DataSource
            ' FormattingApplied = True tells the grid the displayed value is final. When no item
            ' matches, e.Value is left alone and the grid formats the stored value itself.
            If Equals(CallByName(it, col.ValueMember, CallType.Get), e.Value) Then e.Value = CallByName(it, col.DisplayMember, CallType.Get) : e.FormattingApplied = True : Return
        Next
    End Sub

End Class
