''' <summary>
''' Dialog showing four caller-supplied row counts, for non-foreign staff, foreign staff,
''' withholding report and income details.
''' </summary>
Public Class ChkMessageForm
    Public Sub New(ByVal zgRow As Integer, ByVal zgwRow As Integer, ByVal bgRow As Integer, ByVal srRow As Integer)

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        lbl_zg.Text = "非外籍人员: " & zgRow & " 条"
        lbl_zgw.Text = "外籍人员: " & zgwRow & " 条"
        lbl_bg.Text = "扣缴报告表: " & bgRow & " 条"
        lbl_sr.Text = "收入明细: " & srRow & " 条"
    End Sub
End Class
