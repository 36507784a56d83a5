<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.file_form = New System.Windows.Forms.OpenFileDialog()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txt_nsrmc = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_nsrsbh = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TaxpayerCombo = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(16, 104)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(949, 486)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(941, 460)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "报表填写"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(651, 460)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "个税明细校验"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(651, 460)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "往期报表查询"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(651, 460)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "个税录入"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(651, 460)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "个税往期查询"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'file_form
        '
        Me.file_form.Filter = "下载的配置文件|*.cfg"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(552, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(107, 24)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "导入纳税人信息"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txt_nsrmc
        '
        Me.txt_nsrmc.ForeColor = System.Drawing.Color.Black
        Me.txt_nsrmc.Location = New System.Drawing.Point(151, 70)
        Me.txt_nsrmc.Name = "txt_nsrmc"
        Me.txt_nsrmc.ReadOnly = True
        Me.txt_nsrmc.Size = New System.Drawing.Size(330, 21)
        Me.txt_nsrmc.TabIndex = 60
        Me.txt_nsrmc.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.CausesValidation = False
        Me.Label7.Location = New System.Drawing.Point(77, 74)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 12)
        Me.Label7.TabIndex = 62
        Me.Label7.Text = "纳税人名称"
        '
        'txt_nsrsbh
        '
        Me.txt_nsrsbh.ForeColor = System.Drawing.Color.Black
        Me.txt_nsrsbh.Location = New System.Drawing.Point(151, 41)
        Me.txt_nsrsbh.Name = "txt_nsrsbh"
        Me.txt_nsrsbh.ReadOnly = True
        Me.txt_nsrsbh.Size = New System.Drawing.Size(145, 21)
        Me.txt_nsrsbh.TabIndex = 59
        Me.txt_nsrsbh.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.CausesValidation = False
        Me.Label6.Location = New System.Drawing.Point(67, 45)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 12)
        Me.Label6.TabIndex = 61
        Me.Label6.Text = "纳税人识别号"
        '
        'TaxpayerCombo
        '
        Me.TaxpayerCombo.FormattingEnabled = True
        Me.TaxpayerCombo.Location = New System.Drawing.Point(151, 12)
        Me.TaxpayerCombo.Name = "TaxpayerCombo"
        Me.TaxpayerCombo.Size = New System.Drawing.Size(330, 20)
        Me.TaxpayerCombo.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.CausesValidation = False
        Me.Label1.Location = New System.Drawing.Point(56, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 12)
        Me.Label1.TabIndex = 64
        Me.Label1.Text = "选择纳税申报人"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(983, 599)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TaxpayerCombo)
        Me.Controls.Add(Me.txt_nsrmc)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txt_nsrsbh)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MainForm"
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents file_form As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txt_nsrmc As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txt_nsrsbh As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TaxpayerCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage

End Class
