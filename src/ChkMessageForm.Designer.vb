<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChkMessageForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_zg = New System.Windows.Forms.Label()
        Me.lbl_zgw = New System.Windows.Forms.Label()
        Me.lbl_bg = New System.Windows.Forms.Label()
        Me.lbl_sr = New System.Windows.Forms.Label()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.btn_cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(233, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "校验通过，将生成以下申报数据："
        '
        'lbl_zg
        '
        Me.lbl_zg.AutoSize = True
        Me.lbl_zg.Location = New System.Drawing.Point(48, 44)
        Me.lbl_zg.Name = "lbl_zg"
        Me.lbl_zg.Size = New System.Drawing.Size(101, 12)
        Me.lbl_zg.TabIndex = 1
        '
        'lbl_zgw
        '
        Me.lbl_zgw.AutoSize = True
        Me.lbl_zgw.Location = New System.Drawing.Point(48, 68)
        Me.lbl_zgw.Name = "lbl_zgw"
        Me.lbl_zgw.Size = New System.Drawing.Size(89, 12)
        Me.lbl_zgw.TabIndex = 2
        '
        'lbl_bg
        '
        Me.lbl_bg.AutoSize = True
        Me.lbl_bg.Location = New System.Drawing.Point(48, 92)
        Me.lbl_bg.Name = "lbl_bg"
        Me.lbl_bg.Size = New System.Drawing.Size(101, 12)
        Me.lbl_bg.TabIndex = 3
        '
        'lbl_sr
        '
        Me.lbl_sr.AutoSize = True
        Me.lbl_sr.Location = New System.Drawing.Point(48, 116)
        Me.lbl_sr.Name = "lbl_sr"
        Me.lbl_sr.Size = New System.Drawing.Size(89, 12)
        Me.lbl_sr.TabIndex = 4
        '
        'btn_ok
        '
        Me.btn_ok.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btn_ok.Location = New System.Drawing.Point(48, 148)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(80, 28)
        Me.btn_ok.TabIndex = 5
        Me.btn_ok.Text = "确定"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'btn_cancel
        '
        Me.btn_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_cancel.Location = New System.Drawing.Point(164, 148)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(80, 28)
        Me.btn_cancel.TabIndex = 6
        Me.btn_cancel.Text = "取消"
        Me.btn_cancel.UseVisualStyleBackColor = True
        '
        'ChkMessageForm
        '
        Me.AcceptButton = Me.btn_ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_cancel
        Me.ClientSize = New System.Drawing.Size(292, 192)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.lbl_sr)
        Me.Controls.Add(Me.lbl_bg)
        Me.Controls.Add(Me.lbl_zgw)
        Me.Controls.Add(Me.lbl_zg)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ChkMessageForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "校验结果"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbl_zg As System.Windows.Forms.Label
    Friend WithEvents lbl_zgw As System.Windows.Forms.Label
    Friend WithEvents lbl_bg As System.Windows.Forms.Label
    Friend WithEvents lbl_sr As System.Windows.Forms.Label
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
End Class
