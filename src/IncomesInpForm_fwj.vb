' Six Paint handlers on the income entry form reapply column order and header colours to their
' grids each time the grid repaints. Each handler reads the form's shared isSave flag, colorStart
' offset and color_* members. When isSave is set, it first pins that grid's operation column to
' display slot 0. It then places the named data columns in consecutive display slots from
' colorStart. Last, it turns off visual header styles and tints header cells by group, addressing
' them as colorStart plus a fixed offset.
Imports ADODB
Partial Public Class IncomesInpForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every repaint, so any column reordering done by the user or elsewhere in code is
    ''' overwritten at the next paint.
    ''' </summary>
    Private Sub dgv_fwj_zcgz_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgv_fwj_zcgz.Paint
        ' When isSave is False, the ZCGZCZ operation column is left wherever the grid currently
        ' shows it; only the named columns below are moved.
        If (isSave) Then
            dgv_fwj_zcgz.Columns("ZCGZCZ").DisplayIndex = 0
        End If
        ' temp counts the named columns already placed, so each one goes to display slot
        ' colorStart + temp, e.g. zcgz_xm at colorStart, zcgz_zjlx at colorStart + 1.
        Dim temp As Integer
        temp = 0
        ' Setting DisplayIndex moves one column and shifts the others to keep slots unique.
        ' Assigning in ascending order therefore leaves the named columns adjacent, in exactly
        ' this listed order.
        dgv_fwj_zcgz.Columns("zcgz_xm").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_zjlx").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_zjhm").DisplayIndex = temp + colorStart
        temp += 1

        dgv_fwj_zcgz.Columns("zcgz_yfgz").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_fqnycxjj").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_ysjtbt").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_zq").DisplayIndex = temp + colorStart
        temp += 1

        dgv_fwj_zcgz.Columns("zcgz_sybx").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_sxyj").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_cbznjsr").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_qtsr").DisplayIndex = temp + colorStart
        temp += 1

        dgv_fwj_zcgz.Columns("zcgz_zgylj").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_ylbxj").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_sybxj").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_gsbxj").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_zfgjj").DisplayIndex = temp + colorStart
        temp += 1

        dgv_fwj_zcgz.Columns("zcgz_qtmssd").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_txfbt").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_dsznbt").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_cgbz").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_qnf").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_qtbzssd").DisplayIndex = temp + colorStart
        temp += 1

        dgv_fwj_zcgz.Columns("zcgz_gyjx").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_kcbz").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_ynssde").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_sl").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_sskcs").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_ykjse").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_pzjmse").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_zcgz.Columns("zcgz_czyke").DisplayIndex = temp + colorStart
        temp += 1
        ' zcgz_sjkjse is the 31st named column, at display offset 30; the header colouring below
        ' stops at that same offset.
        dgv_fwj_zcgz.Columns("zcgz_sjkjse").DisplayIndex = temp + colorStart
        ' Header BackColor is ignored while EnableHeadersVisualStyles is True, so it must be
        ' turned off before the tints below show.
        dgv_fwj_zcgz.EnableHeadersVisualStyles = False
        ' Every header starts with color_zc; offsets 0 to 2 (name, ID type, ID number) are never
        ' given another colour, so they keep it.
        dgv_fwj_zcgz.ColumnHeadersDefaultCellStyle.BackColor = color_zc
        ' Columns(n) picks by position in the collection, not by DisplayIndex. These offsets match
        ' the names above only while collection order follows the assigned order. Offsets 3 to 10
        ' are zcgz_yfgz through zcgz_qtsr.
        For col As Integer = 3 To 10
            dgv_fwj_zcgz.Columns(colorStart + col).HeaderCell.Style.BackColor = color_sr
        Next
        ' Offsets 11 to 21 run from zcgz_zgylj through zcgz_qtbzssd. An index past the last column
        ' throws, so the grid needs at least colorStart + 31 columns.
        For col As Integer = 11 To 21
            dgv_fwj_zcgz.Columns(colorStart + col).HeaderCell.Style.BackColor = color_mssr
        Next
        ' Offset 22 is zcgz_gyjx and offset 23 is zcgz_kcbz, each with its own single-column
        ' colour.
        dgv_fwj_zcgz.Columns(colorStart + 22).HeaderCell.Style.BackColor = color_jxe
        dgv_fwj_zcgz.Columns(colorStart + 23).HeaderCell.Style.BackColor = color_kcbz
        ' Offsets 24 to 30 cover zcgz_ynssde through zcgz_sjkjse, the last column placed above.
        For col As Integer = 24 To 30
            dgv_fwj_zcgz.Columns(colorStart + col).HeaderCell.Style.BackColor = color_se
        Next
    End Sub

    ''' <summary>
    ''' Lays out and tints the wj_srmx grid the same way as the other handlers. It also sets a
    ''' taller header and adds span headers over groups of columns.
    ''' </summary>
    Private Sub dgv_wj_srmx_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgv_wj_srmx.Paint
        ' Under isSave, WJCZ takes display slot 0, ahead of the named columns starting at
        ' colorStart.
        If (isSave) Then
            dgv_wj_srmx.Columns("WJCZ").DisplayIndex = 0
        End If
        Dim temp As Integer
        temp = 0
        dgv_wj_srmx.Columns("wj_xm").DisplayIndex = temp + colorStart
        temp += 1
        dgv_wj_srmx.Columns("wj_zjlx").DisplayIndex = temp + colorStart
        temp += 1
        dgv_wj_srmx.Columns("wj_zjhm").DisplayIndex = temp + colorStart
        temp += 1

        dgv_wj_srmx.Columns("wj_sfmwn").DisplayIndex = temp + colorStart
        temp += 1
        dgv_wj_srmx.Columns("wj_bnyjzhts").DisplayIndex = temp + colorStart
        temp += 1
        dgv_wj_srmx.Columns("wj_byyjjzts").DisplayIndex = temp + colorStart
        temp += 1

        dgv_wj_srmx.Columns("wj_byzhgzts").DisplayIndex = temp + colorStart
        temp += 1

        dgv_wj_srmx.Columns("wj_ycljzcts").DisplayIndex = temp + colorStart
        temp += 1

        dgv_wj_srmx.Columns("wj_sdxm").DisplayIndex = temp + colorStart
        temp += 1

        dgv_wj_srmx.Columns("wj_sdmx").DisplayIndex = temp + colorStart
        temp += 1

        dgv_wj_srmx.Columns("wj_sdlyd").DisplayIndex = temp + colorStart
        temp += 1

        dgv_wj_srmx.Columns("wj_jnzfhj").DisplayIndex = temp + colorStart
        temp += 1
        dgv_wj_srmx.Columns("wj_jwzfhj").DisplayIndex = temp + colorStart
        temp += 1
        dgv_wj_srmx.Columns("wj_jnysbhj").DisplayIndex = temp + colorStart
        temp += 1
        dgv_wj_srmx.Columns("wj_jwysbhj").DisplayIndex = temp + colorStart
        temp += 1
        dgv_wj_srmx.Columns("wj_jnbcsbhj").DisplayIndex = temp + colorStart
        temp += 1

        dgv_wj_srmx.Columns("wj_jwbcsbhj").DisplayIndex = temp + colorStart
        temp += 1

        dgv_wj_srmx.Columns("wj_sbjj").DisplayIndex = temp + colorStart
        temp += 1
        dgv_wj_srmx.Columns("wj_zfgjj").DisplayIndex = temp + colorStart
        temp += 1

        dgv_wj_srmx.Columns("wj_qtkcxm").DisplayIndex = temp + colorStart
        temp += 1
        dgv_wj_srmx.Columns("wj_yxkcfye").DisplayIndex = temp + colorStart
        temp += 1
        dgv_wj_srmx.Columns("wj_fdkcbz").DisplayIndex = temp + colorStart
        temp += 1
        dgv_wj_srmx.Columns("wj_zykcjze").DisplayIndex = temp + colorStart
        temp += 1
        dgv_wj_srmx.Columns("wj_fdfs").DisplayIndex = temp + colorStart
        temp += 1
        dgv_wj_srmx.Columns("wj_gzfdbl").DisplayIndex = temp + colorStart
        temp += 1
        dgv_wj_srmx.Columns("wj_gzfdse").DisplayIndex = temp + colorStart
        temp += 1
        dgv_wj_srmx.Columns("wj_ynssde").DisplayIndex = temp + colorStart
        temp += 1
        dgv_wj_srmx.Columns("wj_sl").DisplayIndex = temp + colorStart
        temp += 1
        dgv_wj_srmx.Columns("wj_sskcs").DisplayIndex = temp + colorStart
        temp += 1
        dgv_wj_srmx.Columns("wj_ykjse").DisplayIndex = temp + colorStart
        temp += 1
        dgv_wj_srmx.Columns("wj_pzjme").DisplayIndex = temp + colorStart
        temp += 1
        dgv_wj_srmx.Columns("wj_kdjse").DisplayIndex = temp + colorStart
        temp += 1
        ' wj_sjkje is the 33rd named column, at display offset 32, which is the highest offset
        ' tinted below.
        dgv_wj_srmx.Columns("wj_sjkje").DisplayIndex = temp + colorStart
        dgv_wj_srmx.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' ColumnHeadersHeight only holds while the size mode is not AutoSize, so the mode is
        ' switched to EnableResizing first.
        dgv_wj_srmx.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        ' 80 pixels is the tallest header of the six grids, set just before the span headers are
        ' added.
        dgv_wj_srmx.ColumnHeadersHeight = 80
        dgv_wj_srmx.EnableHeadersVisualStyles = False
        dgv_wj_srmx.ColumnHeadersDefaultCellStyle.BackColor = color_zc
        ' Offsets 4 to 14 run from wj_bnyjzhts through wj_jwysbhj. Offset 3, wj_sfmwn, is skipped
        ' and keeps color_zc with the first three columns.
        For col As Integer = 4 To 14
            dgv_wj_srmx.Columns(colorStart + col).HeaderCell.Style.BackColor = color_wjqt
        Next
        ' Offsets 15 and 16 are wj_jnbcsbhj and wj_jwbcsbhj.
        For col As Integer = 15 To 16
            dgv_wj_srmx.Columns(colorStart + col).HeaderCell.Style.BackColor = color_sr
        Next
        ' Offsets 17 to 19 are wj_sbjj, wj_zfgjj and wj_qtkcxm.
        For col As Integer = 17 To 19
            dgv_wj_srmx.Columns(colorStart + col).HeaderCell.Style.BackColor = color_mssr
        Next
        ' Offsets 20, 21 and 22 are wj_yxkcfye, wj_fdkcbz and wj_zykcjze, each with a distinct
        ' colour.
        dgv_wj_srmx.Columns(colorStart + 20).HeaderCell.Style.BackColor = color_yxkc
        dgv_wj_srmx.Columns(colorStart + 21).HeaderCell.Style.BackColor = color_kcbz
        dgv_wj_srmx.Columns(colorStart + 22).HeaderCell.Style.BackColor = color_jxe
        ' Offsets 23 to 25 are wj_fdfs, wj_gzfdbl and wj_gzfdse.
        For col As Integer = 23 To 25
            dgv_wj_srmx.Columns(colorStart + col).HeaderCell.Style.BackColor = color_wjqt
        Next
        ' Offset 31 is wj_kdjse. It takes color_wjqt here, and the loop below skips 31, so
        ' color_se never replaces it.
        dgv_wj_srmx.Columns(colorStart + 31).HeaderCell.Style.BackColor = color_wjqt
        ' Offsets 26 to 32 run from wj_ynssde through wj_sjkje. Only offset 31 is excluded, so six
        ' columns get color_se.
        For col As Integer = 26 To 32
            If (col <> 31) Then
                dgv_wj_srmx.Columns(colorStart + col).HeaderCell.Style.BackColor = color_se
            End If
        Next
        ' Each AddSpanHeader call passes colorStart plus a display offset and a count. 11 with 2
        ' covers wj_jnzfhj and wj_jwzfhj, 13 with 2 covers wj_jnysbhj and wj_jwysbhj, 15 with 2
        ' covers wj_jnbcsbhj and wj_jwbcsbhj, and 17 with 3 covers wj_sbjj, wj_zfgjj and
        ' wj_qtkcxm.
        With dgv_wj_srmx
            ' Like the rest of this handler, these calls run on every repaint, not once.
            .AddSpanHeader(colorStart + 11, 2, "收入总额")
            .AddSpanHeader(colorStart + 13, 2, "其中：已申报的收入额")
            .AddSpanHeader(colorStart + 15, 2, "其中：本次申报的收入")
            .AddSpanHeader(colorStart + 17, 3, "按规定扣除项目")
        End With
    End Sub

    ''' <summary>
    ''' Lays out the nine tzbf columns, from bfsr_xm at offset 0 to bfsr_sjkjse at offset 8, and
    ''' tints three of their headers.
    ''' </summary>
    Private Sub dgv_fwj_tzbf_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgv_fwj_tzbf.Paint
        If (isSave) Then
            dgv_fwj_tzbf.Columns("TZBFCZ").DisplayIndex = 0
        End If
        Dim temp As Integer
        temp = 0
        dgv_fwj_tzbf.Columns("bfsr_xm").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_tzbf.Columns("bfsr_zjlx").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_tzbf.Columns("bfsr_zjhm").DisplayIndex = temp + colorStart
        temp += 1

        dgv_fwj_tzbf.Columns("bfsr_bfe").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_tzbf.Columns("bfsr_bfyfs").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_tzbf.Columns("bfsr_bfhgyyjsk").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_tzbf.Columns("bfsr_bfqgyyjsk").DisplayIndex = temp + colorStart
        temp += 1

        dgv_fwj_tzbf.Columns("bfsr_ykjse").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_tzbf.Columns("bfsr_sjkjse").DisplayIndex = temp + colorStart
        ' Visual header styles must be off before the custom header colours below take effect.
        dgv_fwj_tzbf.EnableHeadersVisualStyles = False
        dgv_fwj_tzbf.ColumnHeadersDefaultCellStyle.BackColor = color_zc

        dgv_fwj_tzbf.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv_fwj_tzbf.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        ' The fixed height of 50 applies because the size mode was switched off AutoSize on the
        ' line above.
        dgv_fwj_tzbf.ColumnHeadersHeight = 50
        ' Offset 3 is bfsr_bfe. Offsets 4 to 6 (bfsr_bfyfs, bfsr_bfhgyyjsk, bfsr_bfqgyyjsk) get no
        ' colour here and stay color_zc.
        dgv_fwj_tzbf.Columns(colorStart + 3).HeaderCell.Style.BackColor = Me.color_sr

        ' Offsets 7 and 8 are bfsr_ykjse and bfsr_sjkjse, the last two columns placed above.
        dgv_fwj_tzbf.Columns(colorStart + 7).HeaderCell.Style.BackColor = Me.color_se
        dgv_fwj_tzbf.Columns(colorStart + 8).HeaderCell.Style.BackColor = Me.color_se
    End Sub

    ''' <summary>
    ''' Lays out the twelve ntbc columns, from ntbc_xm at offset 0 to ntbc_sjkjse at offset 11, and
    ''' tints their headers by group.
    ''' </summary>
    Private Sub dgv_fwj_ntbc_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgv_fwj_ntbc.Paint
        If (isSave) Then
            dgv_fwj_ntbc.Columns("NTBCCZ").DisplayIndex = 0
        End If
        Dim temp As Integer
        temp = 0
        dgv_fwj_ntbc.Columns("ntbc_xm").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_ntbc.Columns("ntbc_zjlx").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_ntbc.Columns("ntbc_zjhm").DisplayIndex = temp + colorStart
        temp += 1

        dgv_fwj_ntbc.Columns("ntbc_ycxbce").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_ntbc.Columns("ntbc_tqtxyfs").DisplayIndex = temp + colorStart
        temp += 1

        dgv_fwj_ntbc.Columns("ntbc_kcbz").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_ntbc.Columns("ntbc_sysljs").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_ntbc.Columns("ntbc_sl").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_ntbc.Columns("ntbc_sskcs").DisplayIndex = temp + colorStart
        temp += 1

        dgv_fwj_ntbc.Columns("ntbc_ykjse").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_ntbc.Columns("ntbc_pzjmse").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_ntbc.Columns("ntbc_sjkjse").DisplayIndex = temp + colorStart
        ' Visual header styles are disabled so that color_zc and the tints below are drawn.
        dgv_fwj_ntbc.EnableHeadersVisualStyles = False
        dgv_fwj_ntbc.ColumnHeadersDefaultCellStyle.BackColor = color_zc
        dgv_fwj_ntbc.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv_fwj_ntbc.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        dgv_fwj_ntbc.ColumnHeadersHeight = 50
        ' Offset 3 is ntbc_ycxbce and offset 5 is ntbc_kcbz. Offset 4, ntbc_tqtxyfs, keeps
        ' color_zc.
        dgv_fwj_ntbc.Columns(colorStart + 3).HeaderCell.Style.BackColor = Me.color_sr
        dgv_fwj_ntbc.Columns(colorStart + 5).HeaderCell.Style.BackColor = Me.color_kcbz
        ' Offsets 6 to 11 run from ntbc_sysljs through ntbc_sjkjse.
        For col As Integer = 6 To 11
            dgv_fwj_ntbc.Columns(colorStart + col).HeaderCell.Style.BackColor = Me.color_se
        Next

    End Sub

    ''' <summary>
    ''' Lays out the nineteen jcht columns, from jcht_xm at offset 0 to jcht_sjkjse at offset 18,
    ''' with a 60-pixel header.
    ''' </summary>
    Private Sub dgv_fwj_jcht_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgv_fwj_jcht.Paint
        If (isSave) Then
            dgv_fwj_jcht.Columns("JCHTCZ").DisplayIndex = 0
        End If
        Dim temp As Integer
        temp = 0
        dgv_fwj_jcht.Columns("jcht_xm").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_jcht.Columns("jcht_zjlx").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_jcht.Columns("jcht_zjhm").DisplayIndex = temp + colorStart
        temp += 1

        dgv_fwj_jcht.Columns("jcht_ycxbc").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_jcht.Columns("jcht_snpjgz").DisplayIndex = temp + colorStart
        temp += 1

        dgv_fwj_jcht.Columns("jcht_sjjnyl").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_jcht.Columns("jcht_sjjnylbx").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_jcht.Columns("jcht_sjjnsybx").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_jcht.Columns("jcht_sjjnzfgjj").DisplayIndex = temp + colorStart
        temp += 1

        dgv_fwj_jcht.Columns("jcht_bcsde").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_jcht.Columns("jcht_sjgznx").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_jcht.Columns("jcht_cyjsgznx").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_jcht.Columns("jcht_kcbz").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_jcht.Columns("jcht_sysljs").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_jcht.Columns("jcht_sl").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_jcht.Columns("jcht_sskcs").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_jcht.Columns("jcht_ykjse").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_jcht.Columns("jcht_pzjmse").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_jcht.Columns("jcht_sjkjse").DisplayIndex = temp + colorStart

        ' Visual header styles are disabled so the per-cell BackColor values below are drawn.
        dgv_fwj_jcht.EnableHeadersVisualStyles = False
        dgv_fwj_jcht.ColumnHeadersDefaultCellStyle.BackColor = color_zc
        dgv_fwj_jcht.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv_fwj_jcht.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        dgv_fwj_jcht.ColumnHeadersHeight = 60
        ' Offset 3 is jcht_ycxbc, the only column given color_sr.
        dgv_fwj_jcht.Columns(colorStart + 3).HeaderCell.Style.BackColor = Me.color_sr

        ' Offsets 4 to 9 run from jcht_snpjgz through jcht_bcsde.
        For col As Integer = 4 To 9
            dgv_fwj_jcht.Columns(colorStart + col).HeaderCell.Style.BackColor = Me.color_mssr
        Next

        ' Offset 12 is jcht_kcbz. Offsets 10 and 11 (jcht_sjgznx, jcht_cyjsgznx) are skipped and
        ' stay color_zc.
        dgv_fwj_jcht.Columns(colorStart + 12).HeaderCell.Style.BackColor = Me.color_kcbz
        ' Offsets 13 to 18 run from jcht_sysljs through jcht_sjkjse, the final column placed.
        For col As Integer = 13 To 18
            dgv_fwj_jcht.Columns(colorStart + col).HeaderCell.Style.BackColor = Me.color_se
        Next
    End Sub

    ''' <summary>
    ''' Lays out the sixteen tshy columns, from tshy_xm at offset 0 to tshy_sjkjse at offset 15, and
    ''' tints most headers after offset 2.
    ''' </summary>
    Private Sub dgv_fwj_tshy_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgv_fwj_tshy.Paint
        If (isSave) Then
            dgv_fwj_tshy.Columns("TSHYCZ").DisplayIndex = 0
        End If
        Dim temp As Integer
        temp = 0
        dgv_fwj_tshy.Columns("tshy_xm").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_tshy.Columns("tshy_zjlx").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_tshy.Columns("tshy_zjhm").DisplayIndex = temp + colorStart
        temp += 1

        dgv_fwj_tshy.Columns("tshy_yjsrhz").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_tshy.Columns("tshy_yjbzshz").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_tshy.Columns("tshy_yjkcjzhz").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_tshy.Columns("tshy_yjynssdehz").DisplayIndex = temp + colorStart
        temp += 1

        dgv_fwj_tshy.Columns("tshy_kcbz").DisplayIndex = temp + colorStart
        temp += 1

        dgv_fwj_tshy.Columns("tshy_sysljs").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_tshy.Columns("tshy_sl").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_tshy.Columns("tshy_sskcs").DisplayIndex = temp + colorStart
        temp += 1

        dgv_fwj_tshy.Columns("tshy_qnynse").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_tshy.Columns("tshy_qnyjse").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_tshy.Columns("tshy_ykjse").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_tshy.Columns("tshy_pzjmse").DisplayIndex = temp + colorStart
        temp += 1
        dgv_fwj_tshy.Columns("tshy_sjkjse").DisplayIndex = temp + colorStart

        ' Visual header styles are turned off so color_zc and the group colours apply.
        dgv_fwj_tshy.EnableHeadersVisualStyles = False
        dgv_fwj_tshy.ColumnHeadersDefaultCellStyle.BackColor = color_zc
        dgv_fwj_tshy.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv_fwj_tshy.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        dgv_fwj_tshy.ColumnHeadersHeight = 50
        ' Offsets 3, 4, 5 and 7 are tshy_yjsrhz, tshy_yjbzshz, tshy_yjkcjzhz and tshy_kcbz. Offset
        ' 6, tshy_yjynssdehz, keeps color_zc.
        dgv_fwj_tshy.Columns(colorStart + 3).HeaderCell.Style.BackColor = Me.color_sr
        dgv_fwj_tshy.Columns(colorStart + 4).HeaderCell.Style.BackColor = Me.color_mssr
        dgv_fwj_tshy.Columns(colorStart + 5).HeaderCell.Style.BackColor = Me.color_jxe
        dgv_fwj_tshy.Columns(colorStart + 7).HeaderCell.Style.BackColor = Me.color_kcbz
        ' Offsets 8 to 15 run from tshy_sysljs through tshy_sjkjse. Of these eight, six get
        ' color_se.
        For col As Integer = 8 To 15
            ' Offsets 11 and 12 are tshy_qnynse and tshy_qnyjse; the empty branch leaves both with
            ' color_zc.
            If col = 11 Or col = 12 Then
            Else
                dgv_fwj_tshy.Columns(colorStart + col).HeaderCell.Style.BackColor = Me.color_se
            End If

        Next
    End Sub

End Class
