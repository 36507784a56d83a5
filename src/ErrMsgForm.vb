''' <summary>
''' Shows a list of error messages in a text box and lets the user save them as a text file. The
''' constructor keeps a reference to the caller's list, Load renders it one message per line, and
''' the save button passes that same list to FileExport.exportErrFile.
''' </summary>
Public Class ErrMsgForm
    Dim err As New ArrayList
    Public Sub New(ByRef errMsg As ArrayList)

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        err = errMsg
    End Sub

    Private Sub ErrMsgForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim str As New System.Text.StringBuilder()
        For i As Integer = 0 To err.Count - 1
            ' Messages are joined with CR LF so each one appears on its own line in the multiline
            ' text box.
            str.Append(err(i) & Chr(13) & Chr(10))
        Next
        Me.txt_msg.Text = str.ToString()
    End Sub

    Private Sub txt_msg_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_msg.KeyUp
        If Keys.A = e.KeyCode And e.Control = True Then
            txt_msg.SelectAll()
        End If
    End Sub

    Private Sub ErrMsgForm_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        txt_msg.Height = Me.Height - 80
    End Sub

    Private Sub btn_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_save.Click
        If Windows.Forms.DialogResult.OK = SaveFileDialog1.ShowDialog Then
            Dim path As String = SaveFileDialog1.FileName()
            ' Appends ".txt" unless the chosen name already ends with it, so "log" becomes
            ' "log.txt" while "log.txt" is kept as is.
            If path.LastIndexOf(".txt") <> path.Length - 4 Then
                path = path & ".txt"
            End If
            FileExport.exportErrFile(path, err)
        End If
    End Sub
End Class
