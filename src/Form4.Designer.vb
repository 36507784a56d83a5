<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form4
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
        Me.btn_hasEnter_05 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_06 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_00 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_02 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_04 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_01 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_03 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.__sssq = New System.Windows.Forms.DateTimePicker()
        Me.btn_hasEnter_08 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_09 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_07 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btn_hasEnter_05
        '
        Me.btn_hasEnter_05.Location = New System.Drawing.Point(230, 249)
        Me.btn_hasEnter_05.Name = "btn_hasEnter_05"
        Me.btn_hasEnter_05.Size = New System.Drawing.Size(160, 30)
        Me.btn_hasEnter_05.TabIndex = 6
        Me.btn_hasEnter_05.Text = "资源税录入"
        Me.btn_hasEnter_05.UseVisualStyleBackColor = True
        Me.btn_hasEnter_05.Visible = False
        '
        'btn_hasEnter_06
        '
        Me.btn_hasEnter_06.Location = New System.Drawing.Point(230, 286)
        Me.btn_hasEnter_06.Name = "btn_hasEnter_06"
        Me.btn_hasEnter_06.Size = New System.Drawing.Size(160, 30)
        Me.btn_hasEnter_06.TabIndex = 7
        Me.btn_hasEnter_06.Text = "无附表申报录入"
        Me.btn_hasEnter_06.UseVisualStyleBackColor = True
        Me.btn_hasEnter_06.Visible = False
        '
        'btn_hasEnter_00
        '
        Me.btn_hasEnter_00.Location = New System.Drawing.Point(230, 64)
        Me.btn_hasEnter_00.Name = "btn_hasEnter_00"
        Me.btn_hasEnter_00.Size = New System.Drawing.Size(160, 30)
        Me.btn_hasEnter_00.TabIndex = 1
        Me.btn_hasEnter_00.Text = "财务报表录入"
        Me.btn_hasEnter_00.UseVisualStyleBackColor = True
        Me.btn_hasEnter_00.Visible = False
        '
        'btn_hasEnter_02
        '
        Me.btn_hasEnter_02.Location = New System.Drawing.Point(230, 138)
        Me.btn_hasEnter_02.Name = "btn_hasEnter_02"
        Me.btn_hasEnter_02.Size = New System.Drawing.Size(160, 30)
        Me.btn_hasEnter_02.TabIndex = 3
        Me.btn_hasEnter_02.Text = "企业所得税(年度)录入"
        Me.btn_hasEnter_02.UseVisualStyleBackColor = True
        Me.btn_hasEnter_02.Visible = False
        '
        'btn_hasEnter_04
        '
        Me.btn_hasEnter_04.Location = New System.Drawing.Point(230, 212)
        Me.btn_hasEnter_04.Name = "btn_hasEnter_04"
        Me.btn_hasEnter_04.Size = New System.Drawing.Size(160, 30)
        Me.btn_hasEnter_04.TabIndex = 5
        Me.btn_hasEnter_04.Text = "营业税录入"
        Me.btn_hasEnter_04.UseVisualStyleBackColor = True
        Me.btn_hasEnter_04.Visible = False
        '
        'btn_hasEnter_01
        '
        Me.btn_hasEnter_01.Location = New System.Drawing.Point(230, 101)
        Me.btn_hasEnter_01.Name = "btn_hasEnter_01"
        Me.btn_hasEnter_01.Size = New System.Drawing.Size(160, 30)
        Me.btn_hasEnter_01.TabIndex = 2
        Me.btn_hasEnter_01.Text = "企业所得税(月度)录入"
        Me.btn_hasEnter_01.UseVisualStyleBackColor = True
        Me.btn_hasEnter_01.Visible = False
        '
        'btn_hasEnter_03
        '
        Me.btn_hasEnter_03.Location = New System.Drawing.Point(230, 175)
        Me.btn_hasEnter_03.Name = "btn_hasEnter_03"
        Me.btn_hasEnter_03.Size = New System.Drawing.Size(160, 30)
        Me.btn_hasEnter_03.TabIndex = 4
        Me.btn_hasEnter_03.Text = "房产税录入"
        Me.btn_hasEnter_03.UseVisualStyleBackColor = True
        Me.btn_hasEnter_03.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.CausesValidation = False
        Me.Label1.Location = New System.Drawing.Point(230, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 63
        Me.Label1.Text = "所属时期"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '__sssq
        '
        Me.__sssq.CustomFormat = "yyyy年M月"
        Me.__sssq.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.__sssq.Location = New System.Drawing.Point(290, 22)
        Me.__sssq.Name = "__sssq"
        Me.__sssq.ShowUpDown = True
        Me.__sssq.Size = New System.Drawing.Size(100, 21)
        Me.__sssq.TabIndex = 0
        Me.__sssq.Value = New Date(2012, 9, 1, 0, 0, 0, 0)
        '
        'btn_hasEnter_08
        '
        Me.btn_hasEnter_08.Location = New System.Drawing.Point(230, 360)
        Me.btn_hasEnter_08.Name = "btn_hasEnter_08"
        Me.btn_hasEnter_08.Size = New System.Drawing.Size(160, 30)
        Me.btn_hasEnter_08.TabIndex = 9
        Me.btn_hasEnter_08.Text = "投资者个税（核定）"
        Me.btn_hasEnter_08.UseVisualStyleBackColor = True
        Me.btn_hasEnter_08.Visible = False
        '
        'btn_hasEnter_09
        '
        Me.btn_hasEnter_09.Location = New System.Drawing.Point(230, 397)
        Me.btn_hasEnter_09.Name = "btn_hasEnter_09"
        Me.btn_hasEnter_09.Size = New System.Drawing.Size(160, 30)
        Me.btn_hasEnter_09.TabIndex = 10
        Me.btn_hasEnter_09.Text = "承包承租个税"
        Me.btn_hasEnter_09.UseVisualStyleBackColor = True
        Me.btn_hasEnter_09.Visible = False
        '
        'btn_hasEnter_07
        '
        Me.btn_hasEnter_07.Location = New System.Drawing.Point(230, 323)
        Me.btn_hasEnter_07.Name = "btn_hasEnter_07"
        Me.btn_hasEnter_07.Size = New System.Drawing.Size(160, 30)
        Me.btn_hasEnter_07.TabIndex = 8
        Me.btn_hasEnter_07.Text = "投资者个税（查账）"
        Me.btn_hasEnter_07.UseVisualStyleBackColor = True
        Me.btn_hasEnter_07.Visible = False
        '
        'Form4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(620, 460)
        Me.Controls.Add(Me.btn_hasEnter_08)
        Me.Controls.Add(Me.btn_hasEnter_09)
        Me.Controls.Add(Me.btn_hasEnter_07)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.__sssq)
        Me.Controls.Add(Me.btn_hasEnter_05)
        Me.Controls.Add(Me.btn_hasEnter_06)
        Me.Controls.Add(Me.btn_hasEnter_00)
        Me.Controls.Add(Me.btn_hasEnter_02)
        Me.Controls.Add(Me.btn_hasEnter_04)
        Me.Controls.Add(Me.btn_hasEnter_01)
        Me.Controls.Add(Me.btn_hasEnter_03)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Form4"
        Me.Text = "Form4"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_hasEnter_05 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_06 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_00 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_02 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_04 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_01 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_03 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents __sssq As System.Windows.Forms.DateTimePicker
    Friend WithEvents btn_hasEnter_08 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_09 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_07 As System.Windows.Forms.Button
End Class
