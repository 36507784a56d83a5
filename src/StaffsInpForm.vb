' Lets the user view or edit two staff lists, one of non-foreign staff and one of foreign staff,
' each in its own grid. On load, each grid is filled with copies of the records held in
' CommonData, and its drop-down columns are bound to lookup tables from GsConstModel. Edits go
' only to these copies. A save button copies one list back into CommonData and writes the data
' file through FileExport. In read-only mode, the grids fill the form and the buttons that save,
' clear and delete rows are hidden or never created. The Paint handlers fix the column order and
' header colours each time a grid is drawn.
Imports System.ComponentModel

Public Class StaffsInpForm
    ''' <summary>
    ''' Shared working copy of the non-foreign staff list that dgv_fwjry binds to. Because it is
    ''' Shared, it outlives the form, so FormClosing must clear it or the next Load would append
    ''' duplicates.
    ''' </summary>
    Public Shared fwjryLst_tmp As New BindingList(Of GsfwjInfo)
    ''' <summary>
    ''' Shared working copy of the foreign staff list that dgv_wjry binds to, with the same lifetime
    ''' rule as fwjryLst_tmp.
    ''' </summary>
    Public Shared wjryLst_tmp As New BindingList(Of GsWjryInfo)

    ''' <summary>
    ''' True means the form is editable. It decides whether Load adds the delete-button columns and
    ''' whether the Paint handlers reserve display index 0 for them.
    ''' </summary>
    Private isSave = True
    Private gsconst As gsConstModel
    ''' <summary>
    ''' First display index for the data columns in both grids. It is 1 when a delete-button column
    ''' sits at index 0 and 0 in read-only mode.
    ''' </summary>
    Private colorStart As Int16 = 1

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Passing False builds a read-only view; passing True gives the same editable form as the
    ''' parameterless constructor.
    ''' </summary>
    Public Sub New(ByVal pIsChanges As Boolean)
        ' This call is required by the designer.
        InitializeComponent()

        isSave = pIsChanges
        If Not isSave Then
            ' The read-only grids are docked to fill the form, so the handler that resizes grid
            ' heights is detached to keep it from overriding the docking.
            RemoveHandler Me.SizeChanged, AddressOf IncomesInpForm_SizeChanged
            Me.btn_fwj_save.Visible = False
            Me.btn_fwj_clr.Visible = False
            Me.dgv_fwjry.Dock = DockStyle.Fill
            Me.dgv_fwjry.ReadOnly = True
            Me.dgv_fwjry.AllowUserToAddRows = False

            Me.btn_wj_save.Visible = False
            Me.btn_wj_clr.Visible = False
            Me.dgv_wjry.Dock = DockStyle.Fill
            Me.dgv_wjry.ReadOnly = True
            Me.dgv_wjry.AllowUserToAddRows = False

            ' No button column is inserted in read-only mode, so data columns start at display
            ' index 0.
            colorStart = 0

        End If


    End Sub

    Private Sub StaffsInpForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '确定常量
        gsconst = GsConstModel.getGsConst
        '非外籍人员信息列表数据绑定
        Dim fSfzlx As DataGridViewComboBoxColumn = dgv_fwjry.Columns.Item("SFZLX")
        ' Each drop-down column stores the lookup table's VAL field in the record and shows its
        ' DISP field, so the bound property must hold a value present in VAL for text to appear.
        fSfzlx.DataSource = gsconst._htFwjZzlx
        fSfzlx.ValueMember = "VAL"
        fSfzlx.DisplayMember = "DISP"

        Dim fZy As DataGridViewComboBoxColumn = dgv_fwjry.Columns.Item("ZY")
        fZy.DataSource = gsconst._htFwjZy
        fZy.ValueMember = "VAL"
        fZy.DisplayMember = "DISP"

        Dim fZw As DataGridViewComboBoxColumn = dgv_fwjry.Columns.Item("ZW")
        fZw.DataSource = gsconst._htFwjZw
        fZw.ValueMember = "VAL"
        fZw.DisplayMember = "DISP"


        Dim fXl As DataGridViewComboBoxColumn = dgv_fwjry.Columns.Item("XL")
        fXl.DataSource = gsconst._htXl
        fXl.ValueMember = "VAL"
        fXl.DisplayMember = "DISP"

        Dim fYlbx_k As DataGridViewComboBoxColumn = dgv_fwjry.Columns.Item("YLBXJ")
        ' The TF table backs every yes/no style column in both grids.
        fYlbx_k.DataSource = gsconst._htTF
        fYlbx_k.ValueMember = "VAL"
        fYlbx_k.DisplayMember = "DISP"

        Dim fYlbx As DataGridViewComboBoxColumn = dgv_fwjry.Columns.Item("YLBX")
        fYlbx.DataSource = gsconst._htTF
        fYlbx.ValueMember = "VAL"
        fYlbx.DisplayMember = "DISP"

        Dim fZsyyjj As DataGridViewComboBoxColumn = dgv_fwjry.Columns.Item("ZFGJJ")
        fZsyyjj.DataSource = gsconst._htTF
        fZsyyjj.ValueMember = "VAL"
        fZsyyjj.DisplayMember = "DISP"

        Dim fSybx As DataGridViewComboBoxColumn = dgv_fwjry.Columns.Item("SYBXJ")
        fSybx.DataSource = gsconst._htTF
        fSybx.ValueMember = "VAL"
        fSybx.DisplayMember = "DISP"

        Dim fSfgy As DataGridViewComboBoxColumn = dgv_fwjry.Columns.Item("SFGY")
        fSfgy.DataSource = gsconst._htTF
        fSfgy.ValueMember = "VAL"
        fSfgy.DisplayMember = "DISP"

        '外籍人员信息列表数据绑定
        Dim wSfzLx As DataGridViewComboBoxColumn = dgv_wjry.Columns.Item("ZJLX")
        wSfzLx.DataSource = gsconst._htWjZzlx
        wSfzLx.ValueMember = "VAL"
        wSfzLx.DisplayMember = "DISP"

        Dim wGj As DataGridViewComboBoxColumn = dgv_wjry.Columns.Item("GJ")
        wGj.DataSource = gsconst._htGj
        wGj.ValueMember = "VAL"
        wGj.DisplayMember = "DISP"

        Dim wWjZy As DataGridViewComboBoxColumn = dgv_wjry.Columns.Item("WJZY")
        wWjZy.DataSource = gsconst._htWjZy
        wWjZy.ValueMember = "VAL"
        wWjZy.DisplayMember = "DISP"

        Dim wJnZw As DataGridViewComboBoxColumn = dgv_wjry.Columns.Item("JNZW")
        wJnZw.DataSource = gsconst._htWjZw
        wJnZw.ValueMember = "VAL"
        wJnZw.DisplayMember = "DISP"

        Dim wRj As DataGridViewComboBoxColumn = dgv_wjry.Columns.Item("SFYRJ")
        wRj.DataSource = gsconst._htTF
        wRj.ValueMember = "VAL"
        wRj.DisplayMember = "DISP"

        Dim wJwzfd As DataGridViewComboBoxColumn = dgv_wjry.Columns.Item("JWZFD")
        ' The JWZFD column uses the same GJ lookup table as the GJ column.
        wJwzfd.DataSource = gsconst._htGj
        wJwzfd.ValueMember = "VAL"
        wJwzfd.DisplayMember = "DISP"


        Dim wWjsfgy As DataGridViewComboBoxColumn = dgv_wjry.Columns.Item("WJSFGY")
        wWjsfgy.DataSource = gsconst._htTF
        wWjsfgy.ValueMember = "VAL"
        wWjsfgy.DisplayMember = "DISP"

        Dim wSfds As DataGridViewComboBoxColumn = dgv_wjry.Columns.Item("SFDS")
        wSfds.DataSource = gsconst._htTF
        wSfds.ValueMember = "VAL"
        wSfds.DisplayMember = "DISP"


        Dim wFdf As DataGridViewComboBoxColumn = dgv_wjry.Columns.Item("FDF")
        wFdf.DataSource = gsconst._htFDF
        wFdf.ValueMember = "VAL"
        wFdf.DisplayMember = "DISP"

        Dim wYjljsfkyq As DataGridViewComboBoxColumn = dgv_wjry.Columns.Item("YJLJSFKYQ")
        wYjljsfkyq.DataSource = gsconst._htTF
        wYjljsfkyq.ValueMember = "VAL"
        wYjljsfkyq.DisplayMember = "DISP"

        ' Each record is copied through setAllValue into a new object, so grid edits change only
        ' the working list until a save copies them back. This loop appends without clearing, so
        ' it relies on FormClosing having emptied the shared list.
        For r As Integer = 0 To CommonData.fwjryLst.Count - 1
            Dim v_fwjry As New GsfwjInfo
            v_fwjry.setAllValue(CommonData.fwjryLst(r))
            fwjryLst_tmp.Add(v_fwjry)
        Next

        dgv_fwjry.DataSource = fwjryLst_tmp

        For r As Integer = 0 To CommonData.wjryLst.Count - 1
            Dim v_wjry As New GsWjryInfo
            v_wjry.setAllValue(CommonData.wjryLst(r))
            wjryLst_tmp.Add(v_wjry)

        Next

        dgv_wjry.DataSource = wjryLst_tmp
        ' Both grids share cell end-edit and formatting handlers defined as shared methods on
        ' IncomesInpForm.
        For Each g As DataGridView In {dgv_fwjry, dgv_wjry}
            AddHandler g.CellEndEdit, AddressOf IncomesInpForm.cmb_CellEndEdit
            AddHandler g.CellFormatting, AddressOf IncomesInpForm.cmb_CellFormatting
        Next

        ' In read-only mode, no delete-button columns or click handlers are added.
        If Not isSave Then Exit Sub

        ' Unbound button column whose cells show the NullValue text as their caption. Inserting it
        ' at index 0 shifts every designer column's collection index up by one, which is why the
        ' Paint handlers add colorStart to header indices.
        Dim colWjrybtn As DataGridViewButtonColumn = New DataGridViewButtonColumn()
        colWjrybtn.HeaderText = "操作"
        colWjrybtn.Width = "60"
        colWjrybtn.DefaultCellStyle.NullValue = "删除此行"

        colWjrybtn.Name = "FWJCZ"
        colWjrybtn.Frozen = True
        dgv_fwjry.Columns.Insert(0, colWjrybtn)
        Dim colFwjrybtn As DataGridViewButtonColumn = New DataGridViewButtonColumn()
        colFwjrybtn.HeaderText = "操作"
        colFwjrybtn.Width = "60"
        colFwjrybtn.DefaultCellStyle.NullValue = "删除此行"

        colFwjrybtn.Name = "WJCZ"
        colFwjrybtn.Frozen = True
        dgv_wjry.Columns.Insert(0, colFwjrybtn)
        ' The delete handlers are attached only here, so read-only grids never react to clicks on
        ' column 0.
        AddHandler dgv_fwjry.CellContentClick, New DataGridViewCellEventHandler(AddressOf fwjry_CellContentClick)
        AddHandler dgv_wjry.CellContentClick, New DataGridViewCellEventHandler(AddressOf wjry_CellContentClick)

        isSave = True
    End Sub
    Private Sub btn_fwjry_clr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_fwj_clr.Click
        ' Empties only the working list; the data in CommonData and the file stay as they are
        ' until a save.
        fwjryLst_tmp.Clear()
        dgv_fwjry.Refresh()
    End Sub
    Private Sub btn_wjry_clr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_wj_clr.Click
        wjryLst_tmp.Clear()
        dgv_wjry.Refresh()

    End Sub
    Private Sub IncomesInpForm_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.SizeChanged
        ' Keeps 110 pixels of form height free for the buttons. For example, a form 600 pixels
        ' tall gets 490-pixel grids.
        dgv_fwjry.Height = Me.Height - 110
        dgv_wjry.Height = Me.Height - 110
    End Sub

    Private Sub StaffssInpForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Required because the working lists are Shared and Load appends to them; without this,
        ' reopening the form would show every row twice.
        fwjryLst_tmp.Clear()
        wjryLst_tmp.Clear()
    End Sub

    Private Sub fwjry_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        ' A RowIndex of -1 means the header row was clicked.
        If (e.RowIndex = -1) Then Return

        ' Column 0 is the inserted delete-button column, since this handler is attached only in
        ' editable mode. The row is removed only when the record's isDel() returns True.
        If (0 = e.ColumnIndex) Then
            If fwjryLst_tmp(e.RowIndex).isDel() Then
                fwjryLst_tmp.RemoveAt(e.RowIndex)
            End If

        End If
    End Sub

    Private Sub wjry_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        ' Same header-row guard and delete rule as the non-foreign grid, applied to the foreign
        ' staff list.
        If (e.RowIndex = -1) Then Return

        If (0 = e.ColumnIndex) Then
            If wjryLst_tmp(e.RowIndex).isDel() Then
                wjryLst_tmp.RemoveAt(e.RowIndex)
            End If

        End If
    End Sub

    Private Sub btn_fwj_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_fwj_add.Click
        CommonData.fwjryLst.AddNew()
        dgv_fwjry.Refresh()
    End Sub

    Private Sub btn_wj_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_wj_add.Click
        CommonData.wjryLst.AddNew()
        dgv_wjry.Refresh()

    End Sub

    Private Sub dgv_fwjry_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgv_fwjry.Paint


        ' Column order is reapplied on every paint, so any column the user drags to another
        ' position snaps back on the next redraw.
        If isSave Then dgv_fwjry.Columns.Item("FWJCZ").DisplayIndex = 0

        ' Display indices count up from colorStart. In editable mode, XH gets 1 and GZDW, the
        ' nineteenth column, gets 19; in read-only mode they get 0 and 18.
        Dim i As Int16 = colorStart
        dgv_fwjry.Columns.Item("XH").DisplayIndex = i : i += 1
        dgv_fwjry.Columns.Item("XM").DisplayIndex = i : i += 1
        dgv_fwjry.Columns.Item("SFZLX").DisplayIndex = i : i += 1
        dgv_fwjry.Columns.Item("SFZHM").DisplayIndex = i : i += 1
        dgv_fwjry.Columns.Item("ZY").DisplayIndex = i : i += 1
        dgv_fwjry.Columns.Item("ZW").DisplayIndex = i : i += 1
        dgv_fwjry.Columns.Item("NDWSZSDFS").DisplayIndex = i : i += 1
        dgv_fwjry.Columns.Item("WSZMYJDZ").DisplayIndex = i : i += 1
        dgv_fwjry.Columns.Item("YZBM").DisplayIndex = i : i += 1
        dgv_fwjry.Columns.Item("HJSZDDZ").DisplayIndex = i : i += 1
        dgv_fwjry.Columns.Item("XL").DisplayIndex = i : i += 1
        dgv_fwjry.Columns.Item("DBGJTSHY").DisplayIndex = i : i += 1
        dgv_fwjry.Columns.Item("LXDH").DisplayIndex = i : i += 1
        dgv_fwjry.Columns.Item("YLBXJ").DisplayIndex = i : i += 1
        dgv_fwjry.Columns.Item("YLBX").DisplayIndex = i : i += 1
        dgv_fwjry.Columns.Item("ZFGJJ").DisplayIndex = i : i += 1
        dgv_fwjry.Columns.Item("SYBXJ").DisplayIndex = i : i += 1
        dgv_fwjry.Columns.Item("SFGY").DisplayIndex = i : i += 1
        dgv_fwjry.Columns.Item("GZDW").DisplayIndex = i

        Dim colResult = System.Drawing.Color.FromArgb(&HFF, &HCC, &H99)
        Dim inputColor = System.Drawing.Color.FromArgb(&HCC, &HFF, &HFF)
        ' Header back colours are ignored while visual styles are enabled, so this must be off
        ' before the colours below take effect.
        dgv_fwjry.EnableHeadersVisualStyles = False
        ' All headers get the default colour first, then selected headers are overridden with the
        ' second colour.
        dgv_fwjry.ColumnHeadersDefaultCellStyle.BackColor = colResult
        ' Columns() indexes by collection position, not display order. Adding colorStart reaches
        ' the same designer column whether or not the button column was inserted at position 0.
        dgv_fwjry.Columns(colorStart + 0).HeaderCell.Style.BackColor = inputColor
    End Sub

    Private Sub dgv_wjry_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgv_wjry.Paint
        If isSave Then dgv_wjry.Columns.Item("WJCZ").DisplayIndex = 0

        ' Same scheme as the non-foreign grid. With colorStart 1, WJXH gets display index 1 and
        ' YJLJSFKYQ, the forty-sixth column, gets 46.
        Dim i As Int16 = colorStart
        dgv_wjry.Columns.Item("WJXH").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("ZWM").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("YWM").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("ZJLX").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("ZJHM").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("CSRQ").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("GJ").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("XB").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("TXDZ").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("WJLXDH").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("YB").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("WJGZDW").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("CSDZW").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("CSDYW").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("JWDZZW").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("JWDZYW").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("WJNSRBM").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("LDJYZHM").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("WJZY").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("JNZW").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("JWZW").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("SFYRJ").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("RJSJ").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("RZQX").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("YJZHSJ").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("YJLJSJ").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("JNRZDW").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("JNRZDWDZ").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("JNRZDWSWDJH").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("JNRZDWYB").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("JNRZDWLXDH").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("JNSPDW").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("JNSPDWDZ").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("JNSPDWSWDJH").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("JNSPDWYB").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("JNSPDWLXDH").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("JWPQGSMC").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("JWPQGSMCYW").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("JWPQGSDZ").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("JWPQGSDZYW").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("JWZFD").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("JNZFD").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("WJSFGY").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("SFDS").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("FDF").DisplayIndex = i : i += 1
        dgv_wjry.Columns.Item("YJLJSFKYQ").DisplayIndex = i
        Dim colResult = System.Drawing.Color.FromArgb(&HFF, &HCC, &H99)
        Dim inputColor = System.Drawing.Color.FromArgb(&HCC, &HFF, &HFF)
        dgv_wjry.EnableHeadersVisualStyles = False
        dgv_wjry.ColumnHeadersDefaultCellStyle.BackColor = colResult
        dgv_wjry.Columns(colorStart + 0).HeaderCell.Style.BackColor = inputColor
        ' Each offset is a designer collection index shifted by colorStart. For example,
        ' colorStart + 9 reaches collection position 10 in editable mode and 9 in read-only mode,
        ' which is the same designer column both times.
        dgv_wjry.Columns(colorStart + 9).HeaderCell.Style.BackColor = inputColor
        dgv_wjry.Columns(colorStart + 11).HeaderCell.Style.BackColor = inputColor
        dgv_wjry.Columns(colorStart + 16).HeaderCell.Style.BackColor = inputColor
        dgv_wjry.Columns(colorStart + 17).HeaderCell.Style.BackColor = inputColor
        dgv_wjry.Columns(colorStart + 28).HeaderCell.Style.BackColor = inputColor
        dgv_wjry.Columns(colorStart + 30).HeaderCell.Style.BackColor = inputColor
        dgv_wjry.Columns(colorStart + 31).HeaderCell.Style.BackColor = inputColor
        dgv_wjry.Columns(colorStart + 32).HeaderCell.Style.BackColor = inputColor
        dgv_wjry.Columns(colorStart + 33).HeaderCell.Style.BackColor = inputColor
        dgv_wjry.Columns(colorStart + 34).HeaderCell.Style.BackColor = inputColor
        dgv_wjry.Columns(colorStart + 35).HeaderCell.Style.BackColor = inputColor
    End Sub
    Private Sub btn_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_fwj_save.Click, btn_wj_save.Click
        ' Both save buttons share this handler, and the sender's Name picks which list is
        ' committed. The Name lookup is late-bound on the Object sender.
        If sender.Name = "btn_fwj_save" Then
            CommonData.fwjryLst.Clear()
            ' The committed list is replaced with a new list of fresh copies, so later edits in
            ' the grid do not reach the saved data until the next save.
            CommonData.fwjryLst = New BindingList(Of GsfwjInfo)
            For r As Integer = 0 To fwjryLst_tmp.Count - 1
                Dim v_js As New GsfwjInfo
                v_js.setAllValue(fwjryLst_tmp(r))
                CommonData.fwjryLst.Add(v_js)
            Next
        ElseIf sender.Name = "btn_wj_save" Then
            CommonData.wjryLst.Clear()
            CommonData.wjryLst = New BindingList(Of GsWjryInfo)
            For r As Integer = 0 To wjryLst_tmp.Count - 1
                Dim v_cb As New GsWjryInfo
                v_cb.setAllValue(wjryLst_tmp(r))
                CommonData.wjryLst.Add(v_cb)
            Next
        End If
        ' The file is written after either branch runs. Its name is built from QY_data.nsrsbh
        ' under a data folder in the application's startup directory, giving a path of the form
        ' <StartupPath>\data\gsmx_<nsrsbh>.data.
        FileExport.saveGsInfo(Application.StartupPath & "\data\gsmx_" & QY_data.nsrsbh & ".data")
    End Sub

End Class
