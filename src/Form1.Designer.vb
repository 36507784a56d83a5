<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.__sssq_q = New System.Windows.Forms.DateTimePicker()
        Me.__sssq_z = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txt_zgfile = New System.Windows.Forms.TextBox()
        Me.txt_srfile = New System.Windows.Forms.TextBox()
        Me.txt_kjfile = New System.Windows.Forms.TextBox()
        Me.btn_brw1 = New System.Windows.Forms.Button()
        Me.btn_brw2 = New System.Windows.Forms.Button()
        Me.btn_brw3 = New System.Windows.Forms.Button()
        Me.btn_check = New System.Windows.Forms.Button()
        Me.file_form = New System.Windows.Forms.OpenFileDialog()
        Me.saveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.pal_showMsg = New System.Windows.Forms.Panel()
        Me.lbl_chkmsg = New System.Windows.Forms.Label()
        Me.pal_showMsg.SuspendLayout()
        Me.SuspendLayout()
        '
        '__sssq_q
        '
        Me.__sssq_q.CustomFormat = "yyyy年M月d日"
        Me.__sssq_q.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.__sssq_q.Location = New System.Drawing.Point(191, 48)
        Me.__sssq_q.Name = "__sssq_q"
        Me.__sssq_q.Size = New System.Drawing.Size(145, 21)
        Me.__sssq_q.TabIndex = 3
        Me.__sssq_q.Value = New Date(2012, 9, 1, 0, 0, 0, 0)
        '
        '__sssq_z
        '
        Me.__sssq_z.CustomFormat = "yyyy年M月d日"
        Me.__sssq_z.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.__sssq_z.Location = New System.Drawing.Point(369, 48)
        Me.__sssq_z.Name = "__sssq_z"
        Me.__sssq_z.Size = New System.Drawing.Size(152, 21)
        Me.__sssq_z.TabIndex = 4
        Me.__sssq_z.Value = New Date(2012, 9, 30, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.CausesValidation = False
        Me.Label1.Location = New System.Drawing.Point(131, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "所属时期"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(342, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 23)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "至"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.CausesValidation = False
        Me.Label3.Location = New System.Drawing.Point(83, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "职工基础信息导入"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.CausesValidation = False
        Me.Label4.Location = New System.Drawing.Point(83, 140)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 12)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "职工收入明细导入"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.CausesValidation = False
        Me.Label5.Location = New System.Drawing.Point(35, 184)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(149, 12)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "扣缴个人所得税报告表导入"
        '
        'txt_zgfile
        '
        Me.txt_zgfile.Location = New System.Drawing.Point(191, 92)
        Me.txt_zgfile.Name = "txt_zgfile"
        Me.txt_zgfile.Size = New System.Drawing.Size(330, 21)
        Me.txt_zgfile.TabIndex = 5
        '
        'txt_srfile
        '
        Me.txt_srfile.Location = New System.Drawing.Point(191, 136)
        Me.txt_srfile.Name = "txt_srfile"
        Me.txt_srfile.Size = New System.Drawing.Size(330, 21)
        Me.txt_srfile.TabIndex = 7
        '
        'txt_kjfile
        '
        Me.txt_kjfile.Location = New System.Drawing.Point(191, 180)
        Me.txt_kjfile.Name = "txt_kjfile"
        Me.txt_kjfile.Size = New System.Drawing.Size(330, 21)
        Me.txt_kjfile.TabIndex = 9
        '
        'btn_brw1
        '
        Me.btn_brw1.Location = New System.Drawing.Point(527, 91)
        Me.btn_brw1.Name = "btn_brw1"
        Me.btn_brw1.Size = New System.Drawing.Size(75, 23)
        Me.btn_brw1.TabIndex = 6
        Me.btn_brw1.Text = "浏览"
        Me.btn_brw1.UseVisualStyleBackColor = True
        '
        'btn_brw2
        '
        Me.btn_brw2.Location = New System.Drawing.Point(527, 135)
        Me.btn_brw2.Name = "btn_brw2"
        Me.btn_brw2.Size = New System.Drawing.Size(75, 23)
        Me.btn_brw2.TabIndex = 8
        Me.btn_brw2.Text = "浏览"
        Me.btn_brw2.UseVisualStyleBackColor = True
        '
        'btn_brw3
        '
        Me.btn_brw3.Location = New System.Drawing.Point(527, 179)
        Me.btn_brw3.Name = "btn_brw3"
        Me.btn_brw3.Size = New System.Drawing.Size(75, 23)
        Me.btn_brw3.TabIndex = 10
        Me.btn_brw3.Text = "浏览"
        Me.btn_brw3.UseVisualStyleBackColor = True
        '
        'btn_check
        '
        Me.btn_check.Location = New System.Drawing.Point(272, 242)
        Me.btn_check.Name = "btn_check"
        Me.btn_check.Size = New System.Drawing.Size(75, 23)
        Me.btn_check.TabIndex = 11
        Me.btn_check.Text = "校验"
        Me.btn_check.UseVisualStyleBackColor = True
        '
        'file_form
        '
        '
        'saveFileDialog
        '
        Me.saveFileDialog.Filter = "*.dat|*.dat"
        '
        'pal_showMsg
        '
        Me.pal_showMsg.Controls.Add(Me.lbl_chkmsg)
        Me.pal_showMsg.Location = New System.Drawing.Point(157, 99)
        Me.pal_showMsg.Name = "pal_showMsg"
        Me.pal_showMsg.Size = New System.Drawing.Size(321, 100)
        Me.pal_showMsg.TabIndex = 12
        Me.pal_showMsg.Visible = False
        '
        'lbl_chkmsg
        '
        Me.lbl_chkmsg.AutoSize = True
        Me.lbl_chkmsg.Location = New System.Drawing.Point(92, 44)
        Me.lbl_chkmsg.Name = "lbl_chkmsg"
        Me.lbl_chkmsg.Size = New System.Drawing.Size(137, 12)
        Me.lbl_chkmsg.TabIndex = 1
        Me.lbl_chkmsg.Text = "程序正在校验，请稍后！"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(635, 298)
        Me.Controls.Add(Me.pal_showMsg)
        Me.Controls.Add(Me.btn_check)
        Me.Controls.Add(Me.btn_brw3)
        Me.Controls.Add(Me.btn_brw2)
        Me.Controls.Add(Me.btn_brw1)
        Me.Controls.Add(Me.txt_kjfile)
        Me.Controls.Add(Me.txt_srfile)
        Me.Controls.Add(Me.txt_zgfile)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.__sssq_z)
        Me.Controls.Add(Me.__sssq_q)
        Me.Name = "Form1"
        Me.Text = "个人所得税离线数据校验"
        Me.pal_showMsg.ResumeLayout(False)
        Me.pal_showMsg.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents __sssq_q As System.Windows.Forms.DateTimePicker
    Friend WithEvents __sssq_z As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_zgfile As System.Windows.Forms.TextBox
    Friend WithEvents txt_srfile As System.Windows.Forms.TextBox
    Friend WithEvents txt_kjfile As System.Windows.Forms.TextBox
    Friend WithEvents btn_brw1 As System.Windows.Forms.Button
    Friend WithEvents btn_brw2 As System.Windows.Forms.Button
    Friend WithEvents btn_brw3 As System.Windows.Forms.Button
    Friend WithEvents btn_check As System.Windows.Forms.Button
    Friend WithEvents file_form As System.Windows.Forms.OpenFileDialog
    Friend WithEvents saveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents pal_showMsg As System.Windows.Forms.Panel
    Friend WithEvents lbl_chkmsg As System.Windows.Forms.Label

End Class
