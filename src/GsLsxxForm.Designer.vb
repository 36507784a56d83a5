<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GsLsxxForm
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.__sssq = New System.Windows.Forms.DateTimePicker()
        Me.btn_brw2 = New System.Windows.Forms.Button()
        Me.btn_brw1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.CausesValidation = False
        Me.Label1.Location = New System.Drawing.Point(237, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 65
        Me.Label1.Text = "所属时期"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '__sssq
        '
        Me.__sssq.CustomFormat = "yyyy年M月"
        Me.__sssq.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.__sssq.Location = New System.Drawing.Point(297, 44)
        Me.__sssq.Name = "__sssq"
        Me.__sssq.ShowUpDown = True
        Me.__sssq.Size = New System.Drawing.Size(100, 21)
        Me.__sssq.TabIndex = 64
        Me.__sssq.Value = New Date(2012, 9, 1, 0, 0, 0, 0)
        '
        'btn_brw2
        '
        Me.btn_brw2.Location = New System.Drawing.Point(256, 195)
        Me.btn_brw2.Name = "btn_brw2"
        Me.btn_brw2.Size = New System.Drawing.Size(116, 35)
        Me.btn_brw2.TabIndex = 67
        Me.btn_brw2.Text = "职工收入明细"
        Me.btn_brw2.UseVisualStyleBackColor = True
        '
        'btn_brw1
        '
        Me.btn_brw1.Location = New System.Drawing.Point(256, 127)
        Me.btn_brw1.Name = "btn_brw1"
        Me.btn_brw1.Size = New System.Drawing.Size(116, 35)
        Me.btn_brw1.TabIndex = 66
        Me.btn_brw1.Text = "职工基础信息"
        Me.btn_brw1.UseVisualStyleBackColor = True
        '
        'GsLsxxForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(635, 379)
        Me.Controls.Add(Me.btn_brw2)
        Me.Controls.Add(Me.btn_brw1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.__sssq)
        Me.Name = "GsLsxxForm"
        Me.Text = "个税输入历史信息"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents __sssq As System.Windows.Forms.DateTimePicker
    Friend WithEvents btn_brw2 As System.Windows.Forms.Button
    Friend WithEvents btn_brw1 As System.Windows.Forms.Button
End Class
