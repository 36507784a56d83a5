' Shows a list of TaxDeclarationRow records in a grid, either as an editable sheet backed by
' wsbbLst or as a read-only view of a list passed in by the caller. The isSave flag picks the
' mode: the parameterless constructor leaves it True, and the list constructor sets it False.
' Form3_Load builds the grid for the chosen mode. In edit mode, rows are validated with checkData
' and written to wfb.dat under filePath on submit and on closing. Several handlers re-apply the
' same fixed column display order after the grid changes.
Imports System.IO
Public Class Form3

    ''' <summary>
    ''' Mode flag shared by Load, submit and closing. True means edit and save wsbbLst; False means
    ''' read-only view with no file writes.
    ''' </summary>
    Dim isSave = True
    Public Sub New()
        ' 在该调用之后添加任何构造函数代码
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Read-only view mode: binds the given list, hides the submit and clear buttons, and fills the
    ''' form with a non-editable grid. Clearing isSave here makes Form3_Load skip the edit setup and
    ''' makes closing skip the save.
    ''' </summary>
    Public Sub New(ByRef lst As ArrayList)

        ' 在该调用之后添加任何构造函数代码
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        DataGridView1.DataSource = lst
        ' The grid is docked to fill the form in this mode, so the height-tracking resize handler
        ' is detached.
        RemoveHandler Me.SizeChanged, AddressOf Form3_SizeChanged
        btn_smt.Visible = False
        btn_clr.Visible = False
        DataGridView1.Dock = DockStyle.Fill
        DataGridView1.ReadOnly = True
        isSave = False
    End Sub

    ''' <summary>
    ''' Orders the bound columns by name. In view mode there is no CZ column, so the order starts at
    ''' XH = 0. In edit mode CZ takes index 0 and every other column moves up by one.
    ''' </summary>
    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not isSave Then
            DataGridView1.Columns.Item("XH").DisplayIndex = 0
            DataGridView1.Columns.Item("ZSXM").DisplayIndex = 1
            DataGridView1.Columns.Item("ZSPM").DisplayIndex = 2
            DataGridView1.Columns.Item("SSSQ_Q").DisplayIndex = 3
            DataGridView1.Columns.Item("SSSQ_Z").DisplayIndex = 4
            DataGridView1.Columns.Item("SRZE").DisplayIndex = 5
            DataGridView1.Columns.Item("YXKC").DisplayIndex = 6
            DataGridView1.Columns.Item("JSJE").DisplayIndex = 7
            DataGridView1.Columns.Item("SL").DisplayIndex = 8
            DataGridView1.Columns.Item("SSKC").DisplayIndex = 9
            DataGridView1.Columns.Item("SBYNSE").DisplayIndex = 10
            DataGridView1.Columns.Item("JMSE").DisplayIndex = 11
            DataGridView1.Columns.Item("JMXZ").DisplayIndex = 12
            DataGridView1.Columns.Item("PZYQJN").DisplayIndex = 13
            DataGridView1.Columns.Item("YNSE").DisplayIndex = 14
            DataGridView1.Columns.Item("SJSBSE").DisplayIndex = 15
            Exit Sub
        End If
        ' Edit mode binds the grid to wsbbLst, so each grid row i corresponds to wsbbLst(i).
        DataGridView1.DataSource = wsbbLst

        ' Adds a frozen CZ button column at position 0. Its null-value text labels every row's
        ' button, and DataGridView1_CellContentClick tests for column 0 to find it.
        Dim btn As New DataGridViewButtonColumn
        btn.HeaderText = "操作"
        btn.Width = "60"
        btn.DefaultCellStyle.NullValue = "删除此行"
        btn.Name = "CZ"
        btn.Frozen = True
        DataGridView1.Columns.Insert(0, btn)
        ' Rows whose record reports isDel() False have their button replaced by a grey read-only
        ' text cell. Only deletable rows keep a working button.
        For i = 0 To DataGridView1.Rows.Count - 1
            Dim rw As DataGridViewRow = DataGridView1.Rows(i)
            If Not wsbbLst(i).isDel() Then
                Dim cel As New DataGridViewTextBoxCell
                cel.Value = "删除此行"
                cel.Style.ForeColor = Color.Silver
                rw.Cells.Item("CZ") = cel
                cel.ReadOnly = True
            End If
        Next
        ' The click handler is attached only in edit mode, so the read-only view never reacts to
        ' clicks.
        AddHandler DataGridView1.CellContentClick, AddressOf DataGridView1_CellContentClick
        isSave = True
        DataGridView1.Columns.Item("CZ").DisplayIndex = 0
        DataGridView1.Columns.Item("XH").DisplayIndex = 1
        DataGridView1.Columns.Item("ZSXM").DisplayIndex = 2
        DataGridView1.Columns.Item("ZSPM").DisplayIndex = 3
        DataGridView1.Columns.Item("SSSQ_Q").DisplayIndex = 4
        DataGridView1.Columns.Item("SSSQ_Z").DisplayIndex = 5
        DataGridView1.Columns.Item("SRZE").DisplayIndex = 6
        DataGridView1.Columns.Item("YXKC").DisplayIndex = 7
        DataGridView1.Columns.Item("JSJE").DisplayIndex = 8
        DataGridView1.Columns.Item("SL").DisplayIndex = 9
        DataGridView1.Columns.Item("SSKC").DisplayIndex = 10
        DataGridView1.Columns.Item("SBYNSE").DisplayIndex = 11
        DataGridView1.Columns.Item("JMSE").DisplayIndex = 12
        DataGridView1.Columns.Item("JMXZ").DisplayIndex = 13
        DataGridView1.Columns.Item("PZYQJN").DisplayIndex = 14
        DataGridView1.Columns.Item("YNSE").DisplayIndex = 15
        DataGridView1.Columns.Item("SJSBSE").DisplayIndex = 16
    End Sub

    ''' <summary>
    ''' Validates every row first. The first row that fails checkData stops the submit with nothing
    ''' written and the form left open. When all rows pass, the file is rewritten in full. Me.Close
    ''' then raises FormClosing, which validates and writes the same content again.
    ''' </summary>
    Private Sub btn_submit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_smt.Click
        If isSave Then
            For i = 0 To wsbbLst.Count - 1
                If Not wsbbLst(i).checkData() Then
                    Exit Sub
                End If
            Next
            Dim filename = filePath & "\wfb.dat"
            ' Creates an empty file if none exists. WriteAllText with append False then replaces
            ' the whole contents.
            If Not File.Exists(filename) Then
                Dim fs As FileStream = File.Create(filename)
                fs.Close()
            End If
            Dim content As String = ""
            ' Each record is serialised with allToString and ended with a carriage return only
            ' (vbCr), not CR+LF. For example, two rows give "row1" & vbCr & "row2" & vbCr.
            For Each dzb As TaxDeclarationRow In wsbbLst
                content = content & dzb.allToString() & vbCr
            Next
            My.Computer.FileSystem.WriteAllText(filename, content, False, System.Text.Encoding.UTF8)
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears every record's data in place through its clear method, then redraws the grid and
    ''' re-pins the edit-mode column order.
    ''' </summary>
    Private Sub btn_clr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_clr.Click
        For i = 0 To wsbbLst.Count - 1
            wsbbLst(i).clear()
        Next
        DataGridView1.Refresh()

        DataGridView1.Columns.Item("CZ").DisplayIndex = 0
        DataGridView1.Columns.Item("XH").DisplayIndex = 1
        DataGridView1.Columns.Item("ZSXM").DisplayIndex = 2
        DataGridView1.Columns.Item("ZSPM").DisplayIndex = 3
        DataGridView1.Columns.Item("SSSQ_Q").DisplayIndex = 4
        DataGridView1.Columns.Item("SSSQ_Z").DisplayIndex = 5
        DataGridView1.Columns.Item("SRZE").DisplayIndex = 6
        DataGridView1.Columns.Item("YXKC").DisplayIndex = 7
        DataGridView1.Columns.Item("JSJE").DisplayIndex = 8
        DataGridView1.Columns.Item("SL").DisplayIndex = 9
        DataGridView1.Columns.Item("SSKC").DisplayIndex = 10
        DataGridView1.Columns.Item("SBYNSE").DisplayIndex = 11
        DataGridView1.Columns.Item("JMSE").DisplayIndex = 12
        DataGridView1.Columns.Item("JMXZ").DisplayIndex = 13
        DataGridView1.Columns.Item("PZYQJN").DisplayIndex = 14
        DataGridView1.Columns.Item("YNSE").DisplayIndex = 15
        DataGridView1.Columns.Item("SJSBSE").DisplayIndex = 16
    End Sub


    ''' <summary>
    ''' After each cell edit, redraws the grid so the bound values show, then puts the columns back
    ''' in the fixed edit-mode order.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        DataGridView1.Refresh()

        DataGridView1.Columns.Item("CZ").DisplayIndex = 0
        DataGridView1.Columns.Item("XH").DisplayIndex = 1
        DataGridView1.Columns.Item("ZSXM").DisplayIndex = 2
        DataGridView1.Columns.Item("ZSPM").DisplayIndex = 3
        DataGridView1.Columns.Item("SSSQ_Q").DisplayIndex = 4
        DataGridView1.Columns.Item("SSSQ_Z").DisplayIndex = 5
        DataGridView1.Columns.Item("SRZE").DisplayIndex = 6
        DataGridView1.Columns.Item("YXKC").DisplayIndex = 7
        DataGridView1.Columns.Item("JSJE").DisplayIndex = 8
        DataGridView1.Columns.Item("SL").DisplayIndex = 9
        DataGridView1.Columns.Item("SSKC").DisplayIndex = 10
        DataGridView1.Columns.Item("SBYNSE").DisplayIndex = 11
        DataGridView1.Columns.Item("JMSE").DisplayIndex = 12
        DataGridView1.Columns.Item("JMXZ").DisplayIndex = 13
        DataGridView1.Columns.Item("PZYQJN").DisplayIndex = 14
        DataGridView1.Columns.Item("YNSE").DisplayIndex = 15
        DataGridView1.Columns.Item("SJSBSE").DisplayIndex = 16
    End Sub

    ''' <summary>
    ''' Keeps 100 pixels below the grid for the buttons. For example, a form 600 pixels high gives a
    ''' grid 500 pixels high.
    ''' </summary>
    Private Sub Form3_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        DataGridView1.Height = Me.Height - 100
    End Sub

    ''' <summary>
    ''' Saves on any close while in edit mode, with the same validate-then-overwrite steps as
    ''' submit. If a row fails checkData, the close is not cancelled, so the form closes without
    ''' writing.
    ''' </summary>
    Private Sub Form3_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If isSave Then
            For i = 0 To wsbbLst.Count - 1
                If Not wsbbLst(i).checkData() Then
                    Exit Sub
                End If
            Next
            Dim filename = filePath & "\wfb.dat"
            If Not File.Exists(filename) Then
                Dim fs As FileStream = File.Create(filename)
                fs.Close()
            End If
            Dim content As String = ""
            For Each dzb As TaxDeclarationRow In wsbbLst
                content = content & dzb.allToString() & vbCr
            Next
            My.Computer.FileSystem.WriteAllText(filename, content, False, System.Text.Encoding.UTF8)
        End If
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' A click on the header row gives RowIndex -1 and is ignored, so wsbbLst is never indexed
        ' with -1.
        If -1 = e.RowIndex Then
            Exit Sub
        End If
        ' Column 0 is the CZ column inserted in Form3_Load. A record is removed from wsbbLst only
        ' if its isDel() returns True, which matches the rows that kept an active button.
        If 0 = e.ColumnIndex Then
            If wsbbLst(e.RowIndex).isDel() Then
                wsbbLst.RemoveAt(e.RowIndex)
            End If
        End If
        DataGridView1.Columns.Item("CZ").DisplayIndex = 0
        DataGridView1.Columns.Item("XH").DisplayIndex = 1
        DataGridView1.Columns.Item("ZSXM").DisplayIndex = 2
        DataGridView1.Columns.Item("ZSPM").DisplayIndex = 3
        DataGridView1.Columns.Item("SSSQ_Q").DisplayIndex = 4
        DataGridView1.Columns.Item("SSSQ_Z").DisplayIndex = 5
        DataGridView1.Columns.Item("SRZE").DisplayIndex = 6
        DataGridView1.Columns.Item("YXKC").DisplayIndex = 7
        DataGridView1.Columns.Item("JSJE").DisplayIndex = 8
        DataGridView1.Columns.Item("SL").DisplayIndex = 9
        DataGridView1.Columns.Item("SSKC").DisplayIndex = 10
        DataGridView1.Columns.Item("SBYNSE").DisplayIndex = 11
        DataGridView1.Columns.Item("JMSE").DisplayIndex = 12
        DataGridView1.Columns.Item("JMXZ").DisplayIndex = 13
        DataGridView1.Columns.Item("PZYQJN").DisplayIndex = 14
        DataGridView1.Columns.Item("YNSE").DisplayIndex = 15
        DataGridView1.Columns.Item("SJSBSE").DisplayIndex = 16
    End Sub


End Class
