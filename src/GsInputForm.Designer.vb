<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GsInputForm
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
        Me.__sssq_q = New System.Windows.Forms.DateTimePicker
        Me.__sssq_z = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btn_brw1 = New System.Windows.Forms.Button
        Me.btn_brw2 = New System.Windows.Forms.Button
        Me.btn_brw3 = New System.Windows.Forms.Button
        Me.btn_check = New System.Windows.Forms.Button
        Me.saveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.btn_save = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        '__sssq_q
        '
        Me.__sssq_q.CustomFormat = "yyyy年M月d日"
        Me.__sssq_q.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.__sssq_q.Location = New System.Drawing.Point(182, 41)
        Me.__sssq_q.Name = "__sssq_q"
        Me.__sssq_q.Size = New System.Drawing.Size(145, 21)
        Me.__sssq_q.TabIndex = 3
        Me.__sssq_q.Value = New Date(2012, 9, 1, 0, 0, 0, 0)
        '
        '__sssq_z
        '
        Me.__sssq_z.CustomFormat = "yyyy年M月d日"
        Me.__sssq_z.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.__sssq_z.Location = New System.Drawing.Point(360, 41)
        Me.__sssq_z.Name = "__sssq_z"
        Me.__sssq_z.Size = New System.Drawing.Size(152, 21)
        Me.__sssq_z.TabIndex = 4
        Me.__sssq_z.Value = New Date(2012, 9, 30, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.CausesValidation = False
        Me.Label1.Location = New System.Drawing.Point(122, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "所属时期"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(333, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 23)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "至"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_brw1
        '
        Me.btn_brw1.Location = New System.Drawing.Point(259, 129)
        Me.btn_brw1.Name = "btn_brw1"
        Me.btn_brw1.Size = New System.Drawing.Size(116, 35)
        Me.btn_brw1.TabIndex = 6
        Me.btn_brw1.Text = "职工基础信息"
        Me.btn_brw1.UseVisualStyleBackColor = True
        '
        'btn_brw2
        '
        Me.btn_brw2.Location = New System.Drawing.Point(259, 197)
        Me.btn_brw2.Name = "btn_brw2"
        Me.btn_brw2.Size = New System.Drawing.Size(116, 35)
        Me.btn_brw2.TabIndex = 8
        Me.btn_brw2.Text = "职工收入明细"
        Me.btn_brw2.UseVisualStyleBackColor = True
        '
        'btn_brw3
        '
        Me.btn_brw3.Location = New System.Drawing.Point(488, 222)
        Me.btn_brw3.Name = "btn_brw3"
        Me.btn_brw3.Size = New System.Drawing.Size(162, 35)
        Me.btn_brw3.TabIndex = 10
        Me.btn_brw3.Text = "扣缴个人所得税报告表"
        Me.btn_brw3.UseVisualStyleBackColor = True
        Me.btn_brw3.Visible = False
        '
        'btn_check
        '
        Me.btn_check.Location = New System.Drawing.Point(280, 292)
        Me.btn_check.Name = "btn_check"
        Me.btn_check.Size = New System.Drawing.Size(75, 35)
        Me.btn_check.TabIndex = 11
        Me.btn_check.Text = "导出"
        Me.btn_check.UseVisualStyleBackColor = True
        '
        'saveFileDialog
        '
        Me.saveFileDialog.Filter = "*.dat|*.dat"
        '
        'btn_save
        '
        Me.btn_save.Location = New System.Drawing.Point(548, 292)
        Me.btn_save.Name = "btn_save"
        Me.btn_save.Size = New System.Drawing.Size(75, 35)
        Me.btn_save.TabIndex = 12
        Me.btn_save.Text = "保存"
        Me.btn_save.UseVisualStyleBackColor = True
        Me.btn_save.Visible = False
        '
        'GsInputForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(635, 379)
        Me.Controls.Add(Me.btn_save)
        Me.Controls.Add(Me.btn_check)
        Me.Controls.Add(Me.btn_brw3)
        Me.Controls.Add(Me.btn_brw2)
        Me.Controls.Add(Me.btn_brw1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.__sssq_z)
        Me.Controls.Add(Me.__sssq_q)
        Me.Name = "GsInputForm"
        Me.Text = "个人所得税离线数据校验"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents __sssq_q As System.Windows.Forms.DateTimePicker
    Friend WithEvents __sssq_z As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btn_brw1 As System.Windows.Forms.Button
    Friend WithEvents btn_brw2 As System.Windows.Forms.Button
    Friend WithEvents btn_brw3 As System.Windows.Forms.Button
    Friend WithEvents btn_check As System.Windows.Forms.Button
    Friend WithEvents saveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btn_save As System.Windows.Forms.Button

End Class
