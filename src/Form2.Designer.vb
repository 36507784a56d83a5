<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btn_check = New System.Windows.Forms.Button()
        Me.btn_hasEnter_00 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.__sssq_z = New System.Windows.Forms.DateTimePicker()
        Me.__sssq_q = New System.Windows.Forms.DateTimePicker()
        Me.file_form = New System.Windows.Forms.OpenFileDialog()
        Me.save_form = New System.Windows.Forms.SaveFileDialog()
        Me.btn_hasEnter_01 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_03 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_04 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_05 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_02 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_06 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btn_notEnter_17 = New System.Windows.Forms.Button()
        Me.btn_notEnter_18 = New System.Windows.Forms.Button()
        Me.btn_notEnter_19 = New System.Windows.Forms.Button()
        Me.btn_notEnter_14 = New System.Windows.Forms.Button()
        Me.btn_notEnter_12 = New System.Windows.Forms.Button()
        Me.btn_notEnter_15 = New System.Windows.Forms.Button()
        Me.btn_notEnter_16 = New System.Windows.Forms.Button()
        Me.btn_notEnter_13 = New System.Windows.Forms.Button()
        Me.btn_notEnter_11 = New System.Windows.Forms.Button()
        Me.btn_notEnter_10 = New System.Windows.Forms.Button()
        Me.btn_notEnter_07 = New System.Windows.Forms.Button()
        Me.btn_notEnter_08 = New System.Windows.Forms.Button()
        Me.btn_notEnter_09 = New System.Windows.Forms.Button()
        Me.btn_notEnter_04 = New System.Windows.Forms.Button()
        Me.btn_notEnter_02 = New System.Windows.Forms.Button()
        Me.btn_notEnter_05 = New System.Windows.Forms.Button()
        Me.btn_notEnter_06 = New System.Windows.Forms.Button()
        Me.btn_notEnter_01 = New System.Windows.Forms.Button()
        Me.btn_notEnter_03 = New System.Windows.Forms.Button()
        Me.btn_notEnter_00 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pic_hasEnter_19 = New System.Windows.Forms.PictureBox()
        Me.pic_hasEnter_18 = New System.Windows.Forms.PictureBox()
        Me.pic_hasEnter_17 = New System.Windows.Forms.PictureBox()
        Me.pic_hasEnter_16 = New System.Windows.Forms.PictureBox()
        Me.pic_hasEnter_15 = New System.Windows.Forms.PictureBox()
        Me.pic_hasEnter_14 = New System.Windows.Forms.PictureBox()
        Me.pic_hasEnter_13 = New System.Windows.Forms.PictureBox()
        Me.pic_hasEnter_12 = New System.Windows.Forms.PictureBox()
        Me.pic_hasEnter_11 = New System.Windows.Forms.PictureBox()
        Me.btn_hasEnter_18 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_19 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_17 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_15 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_16 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_12 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_14 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_11 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_13 = New System.Windows.Forms.Button()
        Me.pic_hasEnter_10 = New System.Windows.Forms.PictureBox()
        Me.btn_hasEnter_10 = New System.Windows.Forms.Button()
        Me.pic_hasEnter_09 = New System.Windows.Forms.PictureBox()
        Me.pic_hasEnter_08 = New System.Windows.Forms.PictureBox()
        Me.pic_hasEnter_07 = New System.Windows.Forms.PictureBox()
        Me.pic_hasEnter_06 = New System.Windows.Forms.PictureBox()
        Me.pic_hasEnter_05 = New System.Windows.Forms.PictureBox()
        Me.pic_hasEnter_04 = New System.Windows.Forms.PictureBox()
        Me.pic_hasEnter_03 = New System.Windows.Forms.PictureBox()
        Me.pic_hasEnter_02 = New System.Windows.Forms.PictureBox()
        Me.pic_hasEnter_01 = New System.Windows.Forms.PictureBox()
        Me.pic_hasEnter_00 = New System.Windows.Forms.PictureBox()
        Me.btn_hasEnter_08 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_09 = New System.Windows.Forms.Button()
        Me.btn_hasEnter_07 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtbox_dir = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.pic_hasEnter_19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_hasEnter_18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_hasEnter_17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_hasEnter_16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_hasEnter_15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_hasEnter_14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_hasEnter_13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_hasEnter_12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_hasEnter_11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_hasEnter_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_hasEnter_09, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_hasEnter_08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_hasEnter_07, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_hasEnter_06, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_hasEnter_05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_hasEnter_04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_hasEnter_03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_hasEnter_02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_hasEnter_01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_hasEnter_00, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_check
        '
        Me.btn_check.Location = New System.Drawing.Point(433, 428)
        Me.btn_check.Name = "btn_check"
        Me.btn_check.Size = New System.Drawing.Size(75, 23)
        Me.btn_check.TabIndex = 10
        Me.btn_check.Text = "校验"
        Me.btn_check.UseVisualStyleBackColor = True
        '
        'btn_hasEnter_00
        '
        Me.btn_hasEnter_00.Location = New System.Drawing.Point(20, 22)
        Me.btn_hasEnter_00.Margin = New System.Windows.Forms.Padding(0)
        Me.btn_hasEnter_00.Name = "btn_hasEnter_00"
        Me.btn_hasEnter_00.Size = New System.Drawing.Size(160, 26)
        Me.btn_hasEnter_00.TabIndex = 11
        Me.btn_hasEnter_00.Text = "财务报表录入"
        Me.btn_hasEnter_00.UseVisualStyleBackColor = True
        Me.btn_hasEnter_00.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(441, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 23)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "至"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.CausesValidation = False
        Me.Label1.Location = New System.Drawing.Point(240, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "所属时期"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '__sssq_z
        '
        Me.__sssq_z.CustomFormat = "yyyy年M月d日"
        Me.__sssq_z.Enabled = False
        Me.__sssq_z.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.__sssq_z.Location = New System.Drawing.Point(478, 8)
        Me.__sssq_z.Name = "__sssq_z"
        Me.__sssq_z.Size = New System.Drawing.Size(126, 21)
        Me.__sssq_z.TabIndex = 23
        Me.__sssq_z.TabStop = False
        Me.__sssq_z.Value = New Date(2012, 9, 30, 0, 0, 0, 0)
        '
        '__sssq_q
        '
        Me.__sssq_q.CalendarForeColor = System.Drawing.Color.Black
        Me.__sssq_q.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.__sssq_q.CalendarTrailingForeColor = System.Drawing.Color.Green
        Me.__sssq_q.CustomFormat = "yyyy年M月d日"
        Me.__sssq_q.Enabled = False
        Me.__sssq_q.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.__sssq_q.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.__sssq_q.Location = New System.Drawing.Point(299, 8)
        Me.__sssq_q.Name = "__sssq_q"
        Me.__sssq_q.Size = New System.Drawing.Size(126, 21)
        Me.__sssq_q.TabIndex = 20
        Me.__sssq_q.TabStop = False
        Me.__sssq_q.Value = New Date(2012, 9, 30, 0, 0, 0, 0)
        '
        'file_form
        '
        '
        'save_form
        '
        Me.save_form.Filter = "*.dat|*.dat"
        '
        'btn_hasEnter_01
        '
        Me.btn_hasEnter_01.Location = New System.Drawing.Point(20, 53)
        Me.btn_hasEnter_01.Name = "btn_hasEnter_01"
        Me.btn_hasEnter_01.Size = New System.Drawing.Size(160, 26)
        Me.btn_hasEnter_01.TabIndex = 12
        Me.btn_hasEnter_01.Text = "企业所得税(月度)录入"
        Me.btn_hasEnter_01.UseVisualStyleBackColor = True
        Me.btn_hasEnter_01.Visible = False
        '
        'btn_hasEnter_03
        '
        Me.btn_hasEnter_03.Location = New System.Drawing.Point(20, 119)
        Me.btn_hasEnter_03.Name = "btn_hasEnter_03"
        Me.btn_hasEnter_03.Size = New System.Drawing.Size(160, 26)
        Me.btn_hasEnter_03.TabIndex = 14
        Me.btn_hasEnter_03.Text = "房产税录入"
        Me.btn_hasEnter_03.UseVisualStyleBackColor = True
        Me.btn_hasEnter_03.Visible = False
        '
        'btn_hasEnter_04
        '
        Me.btn_hasEnter_04.Location = New System.Drawing.Point(20, 152)
        Me.btn_hasEnter_04.Name = "btn_hasEnter_04"
        Me.btn_hasEnter_04.Size = New System.Drawing.Size(160, 26)
        Me.btn_hasEnter_04.TabIndex = 15
        Me.btn_hasEnter_04.Text = "营业税录入"
        Me.btn_hasEnter_04.UseVisualStyleBackColor = True
        Me.btn_hasEnter_04.Visible = False
        '
        'btn_hasEnter_05
        '
        Me.btn_hasEnter_05.Location = New System.Drawing.Point(20, 185)
        Me.btn_hasEnter_05.Name = "btn_hasEnter_05"
        Me.btn_hasEnter_05.Size = New System.Drawing.Size(160, 26)
        Me.btn_hasEnter_05.TabIndex = 16
        Me.btn_hasEnter_05.Text = "资源税录入"
        Me.btn_hasEnter_05.UseVisualStyleBackColor = True
        Me.btn_hasEnter_05.Visible = False
        '
        'btn_hasEnter_02
        '
        Me.btn_hasEnter_02.Location = New System.Drawing.Point(20, 86)
        Me.btn_hasEnter_02.Name = "btn_hasEnter_02"
        Me.btn_hasEnter_02.Size = New System.Drawing.Size(160, 26)
        Me.btn_hasEnter_02.TabIndex = 13
        Me.btn_hasEnter_02.Text = "企业所得税(年度)录入"
        Me.btn_hasEnter_02.UseVisualStyleBackColor = True
        Me.btn_hasEnter_02.Visible = False
        '
        'btn_hasEnter_06
        '
        Me.btn_hasEnter_06.Location = New System.Drawing.Point(20, 218)
        Me.btn_hasEnter_06.Name = "btn_hasEnter_06"
        Me.btn_hasEnter_06.Size = New System.Drawing.Size(160, 26)
        Me.btn_hasEnter_06.TabIndex = 17
        Me.btn_hasEnter_06.Text = "无附表申报录入"
        Me.btn_hasEnter_06.UseVisualStyleBackColor = True
        Me.btn_hasEnter_06.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btn_notEnter_17)
        Me.GroupBox1.Controls.Add(Me.btn_notEnter_18)
        Me.GroupBox1.Controls.Add(Me.btn_notEnter_19)
        Me.GroupBox1.Controls.Add(Me.btn_notEnter_14)
        Me.GroupBox1.Controls.Add(Me.btn_notEnter_12)
        Me.GroupBox1.Controls.Add(Me.btn_notEnter_15)
        Me.GroupBox1.Controls.Add(Me.btn_notEnter_16)
        Me.GroupBox1.Controls.Add(Me.btn_notEnter_13)
        Me.GroupBox1.Controls.Add(Me.btn_notEnter_11)
        Me.GroupBox1.Controls.Add(Me.btn_notEnter_10)
        Me.GroupBox1.Controls.Add(Me.btn_notEnter_07)
        Me.GroupBox1.Controls.Add(Me.btn_notEnter_08)
        Me.GroupBox1.Controls.Add(Me.btn_notEnter_09)
        Me.GroupBox1.Controls.Add(Me.btn_notEnter_04)
        Me.GroupBox1.Controls.Add(Me.btn_notEnter_02)
        Me.GroupBox1.Controls.Add(Me.btn_notEnter_05)
        Me.GroupBox1.Controls.Add(Me.btn_notEnter_06)
        Me.GroupBox1.Controls.Add(Me.btn_notEnter_01)
        Me.GroupBox1.Controls.Add(Me.btn_notEnter_03)
        Me.GroupBox1.Controls.Add(Me.btn_notEnter_00)
        Me.GroupBox1.Location = New System.Drawing.Point(28, 35)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(398, 356)
        Me.GroupBox1.TabIndex = 65
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "未填写"
        '
        'btn_notEnter_17
        '
        Me.btn_notEnter_17.Location = New System.Drawing.Point(214, 251)
        Me.btn_notEnter_17.Name = "btn_notEnter_17"
        Me.btn_notEnter_17.Size = New System.Drawing.Size(160, 26)
        Me.btn_notEnter_17.TabIndex = 17
        Me.btn_notEnter_17.UseVisualStyleBackColor = True
        Me.btn_notEnter_17.Visible = False
        '
        'btn_notEnter_18
        '
        Me.btn_notEnter_18.Location = New System.Drawing.Point(214, 284)
        Me.btn_notEnter_18.Name = "btn_notEnter_18"
        Me.btn_notEnter_18.Size = New System.Drawing.Size(160, 26)
        Me.btn_notEnter_18.TabIndex = 18
        Me.btn_notEnter_18.UseVisualStyleBackColor = True
        Me.btn_notEnter_18.Visible = False
        '
        'btn_notEnter_19
        '
        Me.btn_notEnter_19.Location = New System.Drawing.Point(214, 317)
        Me.btn_notEnter_19.Name = "btn_notEnter_19"
        Me.btn_notEnter_19.Size = New System.Drawing.Size(160, 26)
        Me.btn_notEnter_19.TabIndex = 19
        Me.btn_notEnter_19.UseVisualStyleBackColor = True
        Me.btn_notEnter_19.Visible = False
        '
        'btn_notEnter_14
        '
        Me.btn_notEnter_14.Location = New System.Drawing.Point(214, 152)
        Me.btn_notEnter_14.Name = "btn_notEnter_14"
        Me.btn_notEnter_14.Size = New System.Drawing.Size(160, 26)
        Me.btn_notEnter_14.TabIndex = 14
        Me.btn_notEnter_14.UseVisualStyleBackColor = True
        Me.btn_notEnter_14.Visible = False
        '
        'btn_notEnter_12
        '
        Me.btn_notEnter_12.Location = New System.Drawing.Point(214, 86)
        Me.btn_notEnter_12.Name = "btn_notEnter_12"
        Me.btn_notEnter_12.Size = New System.Drawing.Size(160, 26)
        Me.btn_notEnter_12.TabIndex = 12
        Me.btn_notEnter_12.UseVisualStyleBackColor = True
        Me.btn_notEnter_12.Visible = False
        '
        'btn_notEnter_15
        '
        Me.btn_notEnter_15.Location = New System.Drawing.Point(214, 185)
        Me.btn_notEnter_15.Name = "btn_notEnter_15"
        Me.btn_notEnter_15.Size = New System.Drawing.Size(160, 26)
        Me.btn_notEnter_15.TabIndex = 15
        Me.btn_notEnter_15.UseVisualStyleBackColor = True
        Me.btn_notEnter_15.Visible = False
        '
        'btn_notEnter_16
        '
        Me.btn_notEnter_16.Location = New System.Drawing.Point(214, 218)
        Me.btn_notEnter_16.Name = "btn_notEnter_16"
        Me.btn_notEnter_16.Size = New System.Drawing.Size(160, 26)
        Me.btn_notEnter_16.TabIndex = 16
        Me.btn_notEnter_16.UseVisualStyleBackColor = True
        Me.btn_notEnter_16.Visible = False
        '
        'btn_notEnter_13
        '
        Me.btn_notEnter_13.Location = New System.Drawing.Point(214, 119)
        Me.btn_notEnter_13.Name = "btn_notEnter_13"
        Me.btn_notEnter_13.Size = New System.Drawing.Size(160, 26)
        Me.btn_notEnter_13.TabIndex = 13
        Me.btn_notEnter_13.UseVisualStyleBackColor = True
        Me.btn_notEnter_13.Visible = False
        '
        'btn_notEnter_11
        '
        Me.btn_notEnter_11.Location = New System.Drawing.Point(214, 53)
        Me.btn_notEnter_11.Name = "btn_notEnter_11"
        Me.btn_notEnter_11.Size = New System.Drawing.Size(160, 26)
        Me.btn_notEnter_11.TabIndex = 11
        Me.btn_notEnter_11.UseVisualStyleBackColor = True
        Me.btn_notEnter_11.Visible = False
        '
        'btn_notEnter_10
        '
        Me.btn_notEnter_10.Location = New System.Drawing.Point(214, 22)
        Me.btn_notEnter_10.Name = "btn_notEnter_10"
        Me.btn_notEnter_10.Size = New System.Drawing.Size(160, 26)
        Me.btn_notEnter_10.TabIndex = 10
        Me.btn_notEnter_10.UseVisualStyleBackColor = True
        Me.btn_notEnter_10.Visible = False
        '
        'btn_notEnter_07
        '
        Me.btn_notEnter_07.Location = New System.Drawing.Point(21, 251)
        Me.btn_notEnter_07.Name = "btn_notEnter_07"
        Me.btn_notEnter_07.Size = New System.Drawing.Size(160, 26)
        Me.btn_notEnter_07.TabIndex = 7
        Me.btn_notEnter_07.UseVisualStyleBackColor = True
        Me.btn_notEnter_07.Visible = False
        '
        'btn_notEnter_08
        '
        Me.btn_notEnter_08.Location = New System.Drawing.Point(21, 284)
        Me.btn_notEnter_08.Name = "btn_notEnter_08"
        Me.btn_notEnter_08.Size = New System.Drawing.Size(160, 26)
        Me.btn_notEnter_08.TabIndex = 8
        Me.btn_notEnter_08.UseVisualStyleBackColor = True
        Me.btn_notEnter_08.Visible = False
        '
        'btn_notEnter_09
        '
        Me.btn_notEnter_09.Location = New System.Drawing.Point(21, 317)
        Me.btn_notEnter_09.Name = "btn_notEnter_09"
        Me.btn_notEnter_09.Size = New System.Drawing.Size(160, 26)
        Me.btn_notEnter_09.TabIndex = 9
        Me.btn_notEnter_09.UseVisualStyleBackColor = True
        Me.btn_notEnter_09.Visible = False
        '
        'btn_notEnter_04
        '
        Me.btn_notEnter_04.Location = New System.Drawing.Point(21, 152)
        Me.btn_notEnter_04.Name = "btn_notEnter_04"
        Me.btn_notEnter_04.Size = New System.Drawing.Size(160, 26)
        Me.btn_notEnter_04.TabIndex = 4
        Me.btn_notEnter_04.UseVisualStyleBackColor = True
        Me.btn_notEnter_04.Visible = False
        '
        'btn_notEnter_02
        '
        Me.btn_notEnter_02.Location = New System.Drawing.Point(21, 86)
        Me.btn_notEnter_02.Name = "btn_notEnter_02"
        Me.btn_notEnter_02.Size = New System.Drawing.Size(160, 26)
        Me.btn_notEnter_02.TabIndex = 2
        Me.btn_notEnter_02.UseVisualStyleBackColor = True
        Me.btn_notEnter_02.Visible = False
        '
        'btn_notEnter_05
        '
        Me.btn_notEnter_05.Location = New System.Drawing.Point(21, 185)
        Me.btn_notEnter_05.Name = "btn_notEnter_05"
        Me.btn_notEnter_05.Size = New System.Drawing.Size(160, 26)
        Me.btn_notEnter_05.TabIndex = 5
        Me.btn_notEnter_05.UseVisualStyleBackColor = True
        Me.btn_notEnter_05.Visible = False
        '
        'btn_notEnter_06
        '
        Me.btn_notEnter_06.Location = New System.Drawing.Point(21, 218)
        Me.btn_notEnter_06.Name = "btn_notEnter_06"
        Me.btn_notEnter_06.Size = New System.Drawing.Size(160, 26)
        Me.btn_notEnter_06.TabIndex = 6
        Me.btn_notEnter_06.UseVisualStyleBackColor = True
        Me.btn_notEnter_06.Visible = False
        '
        'btn_notEnter_01
        '
        Me.btn_notEnter_01.Location = New System.Drawing.Point(21, 53)
        Me.btn_notEnter_01.Name = "btn_notEnter_01"
        Me.btn_notEnter_01.Size = New System.Drawing.Size(160, 26)
        Me.btn_notEnter_01.TabIndex = 1
        Me.btn_notEnter_01.UseVisualStyleBackColor = True
        Me.btn_notEnter_01.Visible = False
        '
        'btn_notEnter_03
        '
        Me.btn_notEnter_03.Location = New System.Drawing.Point(21, 119)
        Me.btn_notEnter_03.Name = "btn_notEnter_03"
        Me.btn_notEnter_03.Size = New System.Drawing.Size(160, 26)
        Me.btn_notEnter_03.TabIndex = 3
        Me.btn_notEnter_03.UseVisualStyleBackColor = True
        Me.btn_notEnter_03.Visible = False
        '
        'btn_notEnter_00
        '
        Me.btn_notEnter_00.Location = New System.Drawing.Point(21, 22)
        Me.btn_notEnter_00.Name = "btn_notEnter_00"
        Me.btn_notEnter_00.Size = New System.Drawing.Size(160, 26)
        Me.btn_notEnter_00.TabIndex = 0
        Me.btn_notEnter_00.UseVisualStyleBackColor = True
        Me.btn_notEnter_00.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.pic_hasEnter_19)
        Me.GroupBox2.Controls.Add(Me.pic_hasEnter_18)
        Me.GroupBox2.Controls.Add(Me.pic_hasEnter_17)
        Me.GroupBox2.Controls.Add(Me.pic_hasEnter_16)
        Me.GroupBox2.Controls.Add(Me.pic_hasEnter_15)
        Me.GroupBox2.Controls.Add(Me.pic_hasEnter_14)
        Me.GroupBox2.Controls.Add(Me.pic_hasEnter_13)
        Me.GroupBox2.Controls.Add(Me.pic_hasEnter_12)
        Me.GroupBox2.Controls.Add(Me.pic_hasEnter_11)
        Me.GroupBox2.Controls.Add(Me.btn_hasEnter_18)
        Me.GroupBox2.Controls.Add(Me.btn_hasEnter_19)
        Me.GroupBox2.Controls.Add(Me.btn_hasEnter_17)
        Me.GroupBox2.Controls.Add(Me.btn_hasEnter_15)
        Me.GroupBox2.Controls.Add(Me.btn_hasEnter_16)
        Me.GroupBox2.Controls.Add(Me.btn_hasEnter_12)
        Me.GroupBox2.Controls.Add(Me.btn_hasEnter_14)
        Me.GroupBox2.Controls.Add(Me.btn_hasEnter_11)
        Me.GroupBox2.Controls.Add(Me.btn_hasEnter_13)
        Me.GroupBox2.Controls.Add(Me.pic_hasEnter_10)
        Me.GroupBox2.Controls.Add(Me.btn_hasEnter_10)
        Me.GroupBox2.Controls.Add(Me.pic_hasEnter_09)
        Me.GroupBox2.Controls.Add(Me.pic_hasEnter_08)
        Me.GroupBox2.Controls.Add(Me.pic_hasEnter_07)
        Me.GroupBox2.Controls.Add(Me.pic_hasEnter_06)
        Me.GroupBox2.Controls.Add(Me.pic_hasEnter_05)
        Me.GroupBox2.Controls.Add(Me.pic_hasEnter_04)
        Me.GroupBox2.Controls.Add(Me.pic_hasEnter_03)
        Me.GroupBox2.Controls.Add(Me.pic_hasEnter_02)
        Me.GroupBox2.Controls.Add(Me.pic_hasEnter_01)
        Me.GroupBox2.Controls.Add(Me.pic_hasEnter_00)
        Me.GroupBox2.Controls.Add(Me.btn_hasEnter_08)
        Me.GroupBox2.Controls.Add(Me.btn_hasEnter_09)
        Me.GroupBox2.Controls.Add(Me.btn_hasEnter_07)
        Me.GroupBox2.Controls.Add(Me.btn_hasEnter_05)
        Me.GroupBox2.Controls.Add(Me.btn_hasEnter_06)
        Me.GroupBox2.Controls.Add(Me.btn_hasEnter_00)
        Me.GroupBox2.Controls.Add(Me.btn_hasEnter_02)
        Me.GroupBox2.Controls.Add(Me.btn_hasEnter_04)
        Me.GroupBox2.Controls.Add(Me.btn_hasEnter_01)
        Me.GroupBox2.Controls.Add(Me.btn_hasEnter_03)
        Me.GroupBox2.Location = New System.Drawing.Point(500, 35)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(417, 356)
        Me.GroupBox2.TabIndex = 66
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "已填写"
        '
        'pic_hasEnter_19
        '
        Me.pic_hasEnter_19.Image = Global.incomeTaxClient.My.Resources.Resources.del
        Me.pic_hasEnter_19.ImageLocation = ""
        Me.pic_hasEnter_19.Location = New System.Drawing.Point(379, 319)
        Me.pic_hasEnter_19.Margin = New System.Windows.Forms.Padding(0)
        Me.pic_hasEnter_19.Name = "pic_hasEnter_19"
        Me.pic_hasEnter_19.Size = New System.Drawing.Size(22, 24)
        Me.pic_hasEnter_19.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_hasEnter_19.TabIndex = 50
        Me.pic_hasEnter_19.TabStop = False
        Me.pic_hasEnter_19.Visible = False
        '
        'pic_hasEnter_18
        '
        Me.pic_hasEnter_18.Image = Global.incomeTaxClient.My.Resources.Resources.del
        Me.pic_hasEnter_18.ImageLocation = ""
        Me.pic_hasEnter_18.Location = New System.Drawing.Point(379, 286)
        Me.pic_hasEnter_18.Margin = New System.Windows.Forms.Padding(0)
        Me.pic_hasEnter_18.Name = "pic_hasEnter_18"
        Me.pic_hasEnter_18.Size = New System.Drawing.Size(22, 24)
        Me.pic_hasEnter_18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_hasEnter_18.TabIndex = 49
        Me.pic_hasEnter_18.TabStop = False
        Me.pic_hasEnter_18.Visible = False
        '
        'pic_hasEnter_17
        '
        Me.pic_hasEnter_17.Image = Global.incomeTaxClient.My.Resources.Resources.del
        Me.pic_hasEnter_17.ImageLocation = ""
        Me.pic_hasEnter_17.Location = New System.Drawing.Point(379, 253)
        Me.pic_hasEnter_17.Margin = New System.Windows.Forms.Padding(0)
        Me.pic_hasEnter_17.Name = "pic_hasEnter_17"
        Me.pic_hasEnter_17.Size = New System.Drawing.Size(22, 24)
        Me.pic_hasEnter_17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_hasEnter_17.TabIndex = 48
        Me.pic_hasEnter_17.TabStop = False
        Me.pic_hasEnter_17.Visible = False
        '
        'pic_hasEnter_16
        '
        Me.pic_hasEnter_16.Image = Global.incomeTaxClient.My.Resources.Resources.del
        Me.pic_hasEnter_16.ImageLocation = ""
        Me.pic_hasEnter_16.Location = New System.Drawing.Point(379, 220)
        Me.pic_hasEnter_16.Margin = New System.Windows.Forms.Padding(0)
        Me.pic_hasEnter_16.Name = "pic_hasEnter_16"
        Me.pic_hasEnter_16.Size = New System.Drawing.Size(22, 24)
        Me.pic_hasEnter_16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_hasEnter_16.TabIndex = 47
        Me.pic_hasEnter_16.TabStop = False
        Me.pic_hasEnter_16.Visible = False
        '
        'pic_hasEnter_15
        '
        Me.pic_hasEnter_15.Image = Global.incomeTaxClient.My.Resources.Resources.del
        Me.pic_hasEnter_15.ImageLocation = ""
        Me.pic_hasEnter_15.Location = New System.Drawing.Point(379, 186)
        Me.pic_hasEnter_15.Margin = New System.Windows.Forms.Padding(0)
        Me.pic_hasEnter_15.Name = "pic_hasEnter_15"
        Me.pic_hasEnter_15.Size = New System.Drawing.Size(22, 24)
        Me.pic_hasEnter_15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_hasEnter_15.TabIndex = 46
        Me.pic_hasEnter_15.TabStop = False
        Me.pic_hasEnter_15.Visible = False
        '
        'pic_hasEnter_14
        '
        Me.pic_hasEnter_14.Image = Global.incomeTaxClient.My.Resources.Resources.del
        Me.pic_hasEnter_14.ImageLocation = ""
        Me.pic_hasEnter_14.Location = New System.Drawing.Point(379, 153)
        Me.pic_hasEnter_14.Margin = New System.Windows.Forms.Padding(0)
        Me.pic_hasEnter_14.Name = "pic_hasEnter_14"
        Me.pic_hasEnter_14.Size = New System.Drawing.Size(22, 24)
        Me.pic_hasEnter_14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_hasEnter_14.TabIndex = 45
        Me.pic_hasEnter_14.TabStop = False
        Me.pic_hasEnter_14.Visible = False
        '
        'pic_hasEnter_13
        '
        Me.pic_hasEnter_13.Image = Global.incomeTaxClient.My.Resources.Resources.del
        Me.pic_hasEnter_13.ImageLocation = ""
        Me.pic_hasEnter_13.Location = New System.Drawing.Point(379, 120)
        Me.pic_hasEnter_13.Margin = New System.Windows.Forms.Padding(0)
        Me.pic_hasEnter_13.Name = "pic_hasEnter_13"
        Me.pic_hasEnter_13.Size = New System.Drawing.Size(22, 24)
        Me.pic_hasEnter_13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_hasEnter_13.TabIndex = 44
        Me.pic_hasEnter_13.TabStop = False
        Me.pic_hasEnter_13.Visible = False
        '
        'pic_hasEnter_12
        '
        Me.pic_hasEnter_12.Image = Global.incomeTaxClient.My.Resources.Resources.del
        Me.pic_hasEnter_12.ImageLocation = ""
        Me.pic_hasEnter_12.Location = New System.Drawing.Point(379, 87)
        Me.pic_hasEnter_12.Margin = New System.Windows.Forms.Padding(0)
        Me.pic_hasEnter_12.Name = "pic_hasEnter_12"
        Me.pic_hasEnter_12.Size = New System.Drawing.Size(22, 24)
        Me.pic_hasEnter_12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_hasEnter_12.TabIndex = 43
        Me.pic_hasEnter_12.TabStop = False
        Me.pic_hasEnter_12.Visible = False
        '
        'pic_hasEnter_11
        '
        Me.pic_hasEnter_11.Image = Global.incomeTaxClient.My.Resources.Resources.del
        Me.pic_hasEnter_11.ImageLocation = ""
        Me.pic_hasEnter_11.Location = New System.Drawing.Point(379, 54)
        Me.pic_hasEnter_11.Margin = New System.Windows.Forms.Padding(0)
        Me.pic_hasEnter_11.Name = "pic_hasEnter_11"
        Me.pic_hasEnter_11.Size = New System.Drawing.Size(22, 24)
        Me.pic_hasEnter_11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_hasEnter_11.TabIndex = 42
        Me.pic_hasEnter_11.TabStop = False
        Me.pic_hasEnter_11.Visible = False
        '
        'btn_hasEnter_18
        '
        Me.btn_hasEnter_18.Location = New System.Drawing.Point(224, 285)
        Me.btn_hasEnter_18.Name = "btn_hasEnter_18"
        Me.btn_hasEnter_18.Size = New System.Drawing.Size(160, 26)
        Me.btn_hasEnter_18.TabIndex = 40
        Me.btn_hasEnter_18.Text = "资源税录入"
        Me.btn_hasEnter_18.UseVisualStyleBackColor = True
        Me.btn_hasEnter_18.Visible = False
        '
        'btn_hasEnter_19
        '
        Me.btn_hasEnter_19.Location = New System.Drawing.Point(224, 318)
        Me.btn_hasEnter_19.Name = "btn_hasEnter_19"
        Me.btn_hasEnter_19.Size = New System.Drawing.Size(160, 26)
        Me.btn_hasEnter_19.TabIndex = 41
        Me.btn_hasEnter_19.Text = "无附表申报录入"
        Me.btn_hasEnter_19.UseVisualStyleBackColor = True
        Me.btn_hasEnter_19.Visible = False
        '
        'btn_hasEnter_17
        '
        Me.btn_hasEnter_17.Location = New System.Drawing.Point(224, 252)
        Me.btn_hasEnter_17.Name = "btn_hasEnter_17"
        Me.btn_hasEnter_17.Size = New System.Drawing.Size(160, 26)
        Me.btn_hasEnter_17.TabIndex = 39
        Me.btn_hasEnter_17.Text = "营业税录入"
        Me.btn_hasEnter_17.UseVisualStyleBackColor = True
        Me.btn_hasEnter_17.Visible = False
        '
        'btn_hasEnter_15
        '
        Me.btn_hasEnter_15.Location = New System.Drawing.Point(224, 185)
        Me.btn_hasEnter_15.Name = "btn_hasEnter_15"
        Me.btn_hasEnter_15.Size = New System.Drawing.Size(160, 26)
        Me.btn_hasEnter_15.TabIndex = 37
        Me.btn_hasEnter_15.Text = "资源税录入"
        Me.btn_hasEnter_15.UseVisualStyleBackColor = True
        Me.btn_hasEnter_15.Visible = False
        '
        'btn_hasEnter_16
        '
        Me.btn_hasEnter_16.Location = New System.Drawing.Point(224, 219)
        Me.btn_hasEnter_16.Name = "btn_hasEnter_16"
        Me.btn_hasEnter_16.Size = New System.Drawing.Size(160, 26)
        Me.btn_hasEnter_16.TabIndex = 38
        Me.btn_hasEnter_16.Text = "无附表申报录入"
        Me.btn_hasEnter_16.UseVisualStyleBackColor = True
        Me.btn_hasEnter_16.Visible = False
        '
        'btn_hasEnter_12
        '
        Me.btn_hasEnter_12.Location = New System.Drawing.Point(224, 86)
        Me.btn_hasEnter_12.Name = "btn_hasEnter_12"
        Me.btn_hasEnter_12.Size = New System.Drawing.Size(160, 26)
        Me.btn_hasEnter_12.TabIndex = 34
        Me.btn_hasEnter_12.Text = "企业所得税(年度)录入"
        Me.btn_hasEnter_12.UseVisualStyleBackColor = True
        Me.btn_hasEnter_12.Visible = False
        '
        'btn_hasEnter_14
        '
        Me.btn_hasEnter_14.Location = New System.Drawing.Point(224, 152)
        Me.btn_hasEnter_14.Name = "btn_hasEnter_14"
        Me.btn_hasEnter_14.Size = New System.Drawing.Size(160, 26)
        Me.btn_hasEnter_14.TabIndex = 36
        Me.btn_hasEnter_14.Text = "营业税录入"
        Me.btn_hasEnter_14.UseVisualStyleBackColor = True
        Me.btn_hasEnter_14.Visible = False
        '
        'btn_hasEnter_11
        '
        Me.btn_hasEnter_11.Location = New System.Drawing.Point(224, 53)
        Me.btn_hasEnter_11.Name = "btn_hasEnter_11"
        Me.btn_hasEnter_11.Size = New System.Drawing.Size(160, 26)
        Me.btn_hasEnter_11.TabIndex = 33
        Me.btn_hasEnter_11.Text = "企业所得税(月度)录入"
        Me.btn_hasEnter_11.UseVisualStyleBackColor = True
        Me.btn_hasEnter_11.Visible = False
        '
        'btn_hasEnter_13
        '
        Me.btn_hasEnter_13.Location = New System.Drawing.Point(224, 119)
        Me.btn_hasEnter_13.Name = "btn_hasEnter_13"
        Me.btn_hasEnter_13.Size = New System.Drawing.Size(160, 26)
        Me.btn_hasEnter_13.TabIndex = 35
        Me.btn_hasEnter_13.Text = "房产税录入"
        Me.btn_hasEnter_13.UseVisualStyleBackColor = True
        Me.btn_hasEnter_13.Visible = False
        '
        'pic_hasEnter_10
        '
        Me.pic_hasEnter_10.Image = Global.incomeTaxClient.My.Resources.Resources.del
        Me.pic_hasEnter_10.ImageLocation = ""
        Me.pic_hasEnter_10.Location = New System.Drawing.Point(379, 23)
        Me.pic_hasEnter_10.Margin = New System.Windows.Forms.Padding(0)
        Me.pic_hasEnter_10.Name = "pic_hasEnter_10"
        Me.pic_hasEnter_10.Size = New System.Drawing.Size(22, 24)
        Me.pic_hasEnter_10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_hasEnter_10.TabIndex = 32
        Me.pic_hasEnter_10.TabStop = False
        Me.pic_hasEnter_10.Visible = False
        '
        'btn_hasEnter_10
        '
        Me.btn_hasEnter_10.Location = New System.Drawing.Point(224, 22)
        Me.btn_hasEnter_10.Margin = New System.Windows.Forms.Padding(0)
        Me.btn_hasEnter_10.Name = "btn_hasEnter_10"
        Me.btn_hasEnter_10.Size = New System.Drawing.Size(160, 26)
        Me.btn_hasEnter_10.TabIndex = 31
        Me.btn_hasEnter_10.Text = "财务报表录入"
        Me.btn_hasEnter_10.UseVisualStyleBackColor = True
        Me.btn_hasEnter_10.Visible = False
        '
        'pic_hasEnter_09
        '
        Me.pic_hasEnter_09.Image = Global.incomeTaxClient.My.Resources.Resources.del
        Me.pic_hasEnter_09.ImageLocation = ""
        Me.pic_hasEnter_09.Location = New System.Drawing.Point(175, 318)
        Me.pic_hasEnter_09.Margin = New System.Windows.Forms.Padding(0)
        Me.pic_hasEnter_09.Name = "pic_hasEnter_09"
        Me.pic_hasEnter_09.Size = New System.Drawing.Size(22, 24)
        Me.pic_hasEnter_09.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_hasEnter_09.TabIndex = 30
        Me.pic_hasEnter_09.TabStop = False
        Me.pic_hasEnter_09.Visible = False
        '
        'pic_hasEnter_08
        '
        Me.pic_hasEnter_08.Image = Global.incomeTaxClient.My.Resources.Resources.del
        Me.pic_hasEnter_08.ImageLocation = ""
        Me.pic_hasEnter_08.Location = New System.Drawing.Point(175, 285)
        Me.pic_hasEnter_08.Margin = New System.Windows.Forms.Padding(0)
        Me.pic_hasEnter_08.Name = "pic_hasEnter_08"
        Me.pic_hasEnter_08.Size = New System.Drawing.Size(22, 24)
        Me.pic_hasEnter_08.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_hasEnter_08.TabIndex = 29
        Me.pic_hasEnter_08.TabStop = False
        Me.pic_hasEnter_08.Visible = False
        '
        'pic_hasEnter_07
        '
        Me.pic_hasEnter_07.Image = Global.incomeTaxClient.My.Resources.Resources.del
        Me.pic_hasEnter_07.ImageLocation = ""
        Me.pic_hasEnter_07.Location = New System.Drawing.Point(175, 252)
        Me.pic_hasEnter_07.Margin = New System.Windows.Forms.Padding(0)
        Me.pic_hasEnter_07.Name = "pic_hasEnter_07"
        Me.pic_hasEnter_07.Size = New System.Drawing.Size(22, 24)
        Me.pic_hasEnter_07.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_hasEnter_07.TabIndex = 28
        Me.pic_hasEnter_07.TabStop = False
        Me.pic_hasEnter_07.Visible = False
        '
        'pic_hasEnter_06
        '
        Me.pic_hasEnter_06.Image = Global.incomeTaxClient.My.Resources.Resources.del
        Me.pic_hasEnter_06.ImageLocation = ""
        Me.pic_hasEnter_06.Location = New System.Drawing.Point(175, 219)
        Me.pic_hasEnter_06.Margin = New System.Windows.Forms.Padding(0)
        Me.pic_hasEnter_06.Name = "pic_hasEnter_06"
        Me.pic_hasEnter_06.Size = New System.Drawing.Size(22, 24)
        Me.pic_hasEnter_06.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_hasEnter_06.TabIndex = 27
        Me.pic_hasEnter_06.TabStop = False
        Me.pic_hasEnter_06.Visible = False
        '
        'pic_hasEnter_05
        '
        Me.pic_hasEnter_05.Image = Global.incomeTaxClient.My.Resources.Resources.del
        Me.pic_hasEnter_05.ImageLocation = ""
        Me.pic_hasEnter_05.Location = New System.Drawing.Point(175, 186)
        Me.pic_hasEnter_05.Margin = New System.Windows.Forms.Padding(0)
        Me.pic_hasEnter_05.Name = "pic_hasEnter_05"
        Me.pic_hasEnter_05.Size = New System.Drawing.Size(22, 24)
        Me.pic_hasEnter_05.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_hasEnter_05.TabIndex = 26
        Me.pic_hasEnter_05.TabStop = False
        Me.pic_hasEnter_05.Visible = False
        '
        'pic_hasEnter_04
        '
        Me.pic_hasEnter_04.Image = Global.incomeTaxClient.My.Resources.Resources.del
        Me.pic_hasEnter_04.ImageLocation = ""
        Me.pic_hasEnter_04.Location = New System.Drawing.Point(175, 153)
        Me.pic_hasEnter_04.Margin = New System.Windows.Forms.Padding(0)
        Me.pic_hasEnter_04.Name = "pic_hasEnter_04"
        Me.pic_hasEnter_04.Size = New System.Drawing.Size(22, 24)
        Me.pic_hasEnter_04.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_hasEnter_04.TabIndex = 25
        Me.pic_hasEnter_04.TabStop = False
        Me.pic_hasEnter_04.Visible = False
        '
        'pic_hasEnter_03
        '
        Me.pic_hasEnter_03.Image = Global.incomeTaxClient.My.Resources.Resources.del
        Me.pic_hasEnter_03.ImageLocation = ""
        Me.pic_hasEnter_03.Location = New System.Drawing.Point(175, 120)
        Me.pic_hasEnter_03.Margin = New System.Windows.Forms.Padding(0)
        Me.pic_hasEnter_03.Name = "pic_hasEnter_03"
        Me.pic_hasEnter_03.Size = New System.Drawing.Size(22, 24)
        Me.pic_hasEnter_03.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_hasEnter_03.TabIndex = 24
        Me.pic_hasEnter_03.TabStop = False
        Me.pic_hasEnter_03.Visible = False
        '
        'pic_hasEnter_02
        '
        Me.pic_hasEnter_02.Image = Global.incomeTaxClient.My.Resources.Resources.del
        Me.pic_hasEnter_02.ImageLocation = ""
        Me.pic_hasEnter_02.Location = New System.Drawing.Point(175, 87)
        Me.pic_hasEnter_02.Margin = New System.Windows.Forms.Padding(0)
        Me.pic_hasEnter_02.Name = "pic_hasEnter_02"
        Me.pic_hasEnter_02.Size = New System.Drawing.Size(22, 24)
        Me.pic_hasEnter_02.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_hasEnter_02.TabIndex = 23
        Me.pic_hasEnter_02.TabStop = False
        Me.pic_hasEnter_02.Visible = False
        '
        'pic_hasEnter_01
        '
        Me.pic_hasEnter_01.Image = Global.incomeTaxClient.My.Resources.Resources.del
        Me.pic_hasEnter_01.ImageLocation = ""
        Me.pic_hasEnter_01.Location = New System.Drawing.Point(175, 54)
        Me.pic_hasEnter_01.Margin = New System.Windows.Forms.Padding(0)
        Me.pic_hasEnter_01.Name = "pic_hasEnter_01"
        Me.pic_hasEnter_01.Size = New System.Drawing.Size(22, 24)
        Me.pic_hasEnter_01.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_hasEnter_01.TabIndex = 22
        Me.pic_hasEnter_01.TabStop = False
        Me.pic_hasEnter_01.Visible = False
        '
        'pic_hasEnter_00
        '
        Me.pic_hasEnter_00.Image = Global.incomeTaxClient.My.Resources.Resources.del
        Me.pic_hasEnter_00.ImageLocation = ""
        Me.pic_hasEnter_00.Location = New System.Drawing.Point(175, 23)
        Me.pic_hasEnter_00.Margin = New System.Windows.Forms.Padding(0)
        Me.pic_hasEnter_00.Name = "pic_hasEnter_00"
        Me.pic_hasEnter_00.Size = New System.Drawing.Size(22, 24)
        Me.pic_hasEnter_00.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_hasEnter_00.TabIndex = 21
        Me.pic_hasEnter_00.TabStop = False
        Me.pic_hasEnter_00.Visible = False
        '
        'btn_hasEnter_08
        '
        Me.btn_hasEnter_08.Location = New System.Drawing.Point(20, 284)
        Me.btn_hasEnter_08.Name = "btn_hasEnter_08"
        Me.btn_hasEnter_08.Size = New System.Drawing.Size(160, 26)
        Me.btn_hasEnter_08.TabIndex = 19
        Me.btn_hasEnter_08.Text = "资源税录入"
        Me.btn_hasEnter_08.UseVisualStyleBackColor = True
        Me.btn_hasEnter_08.Visible = False
        '
        'btn_hasEnter_09
        '
        Me.btn_hasEnter_09.Location = New System.Drawing.Point(20, 317)
        Me.btn_hasEnter_09.Name = "btn_hasEnter_09"
        Me.btn_hasEnter_09.Size = New System.Drawing.Size(160, 26)
        Me.btn_hasEnter_09.TabIndex = 20
        Me.btn_hasEnter_09.Text = "无附表申报录入"
        Me.btn_hasEnter_09.UseVisualStyleBackColor = True
        Me.btn_hasEnter_09.Visible = False
        '
        'btn_hasEnter_07
        '
        Me.btn_hasEnter_07.Location = New System.Drawing.Point(20, 251)
        Me.btn_hasEnter_07.Name = "btn_hasEnter_07"
        Me.btn_hasEnter_07.Size = New System.Drawing.Size(160, 26)
        Me.btn_hasEnter_07.TabIndex = 18
        Me.btn_hasEnter_07.Text = "营业税录入"
        Me.btn_hasEnter_07.UseVisualStyleBackColor = True
        Me.btn_hasEnter_07.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(28, 403)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 12)
        Me.Label3.TabIndex = 69
        Me.Label3.Text = "数据文件夹："
        '
        'txtbox_dir
        '
        Me.txtbox_dir.Location = New System.Drawing.Point(105, 400)
        Me.txtbox_dir.Name = "txtbox_dir"
        Me.txtbox_dir.ReadOnly = True
        Me.txtbox_dir.Size = New System.Drawing.Size(798, 21)
        Me.txtbox_dir.TabIndex = 68
        Me.txtbox_dir.TabStop = False
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(941, 460)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtbox_dir)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btn_check)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.__sssq_z)
        Me.Controls.Add(Me.__sssq_q)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Form2"
        Me.Text = "Form2"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.pic_hasEnter_19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_hasEnter_18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_hasEnter_17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_hasEnter_16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_hasEnter_15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_hasEnter_14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_hasEnter_13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_hasEnter_12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_hasEnter_11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_hasEnter_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_hasEnter_09, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_hasEnter_08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_hasEnter_07, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_hasEnter_06, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_hasEnter_05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_hasEnter_04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_hasEnter_03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_hasEnter_02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_hasEnter_01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_hasEnter_00, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_check As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_00 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents __sssq_z As System.Windows.Forms.DateTimePicker
    Friend WithEvents __sssq_q As System.Windows.Forms.DateTimePicker
    Friend WithEvents file_form As System.Windows.Forms.OpenFileDialog
    Friend WithEvents save_form As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btn_hasEnter_01 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_03 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_04 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_05 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_02 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_06 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_notEnter_04 As System.Windows.Forms.Button
    Friend WithEvents btn_notEnter_02 As System.Windows.Forms.Button
    Friend WithEvents btn_notEnter_05 As System.Windows.Forms.Button
    Friend WithEvents btn_notEnter_06 As System.Windows.Forms.Button
    Friend WithEvents btn_notEnter_01 As System.Windows.Forms.Button
    Friend WithEvents btn_notEnter_03 As System.Windows.Forms.Button
    Friend WithEvents btn_notEnter_00 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtbox_dir As System.Windows.Forms.TextBox
    Friend WithEvents btn_notEnter_07 As System.Windows.Forms.Button
    Friend WithEvents btn_notEnter_08 As System.Windows.Forms.Button
    Friend WithEvents btn_notEnter_09 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_08 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_09 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_07 As System.Windows.Forms.Button
    Friend WithEvents pic_hasEnter_00 As System.Windows.Forms.PictureBox
    Friend WithEvents pic_hasEnter_09 As System.Windows.Forms.PictureBox
    Friend WithEvents pic_hasEnter_08 As System.Windows.Forms.PictureBox
    Friend WithEvents pic_hasEnter_07 As System.Windows.Forms.PictureBox
    Friend WithEvents pic_hasEnter_06 As System.Windows.Forms.PictureBox
    Friend WithEvents pic_hasEnter_05 As System.Windows.Forms.PictureBox
    Friend WithEvents pic_hasEnter_04 As System.Windows.Forms.PictureBox
    Friend WithEvents pic_hasEnter_03 As System.Windows.Forms.PictureBox
    Friend WithEvents pic_hasEnter_02 As System.Windows.Forms.PictureBox
    Friend WithEvents pic_hasEnter_01 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_notEnter_17 As System.Windows.Forms.Button
    Friend WithEvents btn_notEnter_18 As System.Windows.Forms.Button
    Friend WithEvents btn_notEnter_19 As System.Windows.Forms.Button
    Friend WithEvents btn_notEnter_14 As System.Windows.Forms.Button
    Friend WithEvents btn_notEnter_12 As System.Windows.Forms.Button
    Friend WithEvents btn_notEnter_15 As System.Windows.Forms.Button
    Friend WithEvents btn_notEnter_16 As System.Windows.Forms.Button
    Friend WithEvents btn_notEnter_13 As System.Windows.Forms.Button
    Friend WithEvents btn_notEnter_11 As System.Windows.Forms.Button
    Friend WithEvents btn_notEnter_10 As System.Windows.Forms.Button
    Friend WithEvents pic_hasEnter_19 As System.Windows.Forms.PictureBox
    Friend WithEvents pic_hasEnter_18 As System.Windows.Forms.PictureBox
    Friend WithEvents pic_hasEnter_17 As System.Windows.Forms.PictureBox
    Friend WithEvents pic_hasEnter_16 As System.Windows.Forms.PictureBox
    Friend WithEvents pic_hasEnter_15 As System.Windows.Forms.PictureBox
    Friend WithEvents pic_hasEnter_14 As System.Windows.Forms.PictureBox
    Friend WithEvents pic_hasEnter_13 As System.Windows.Forms.PictureBox
    Friend WithEvents pic_hasEnter_12 As System.Windows.Forms.PictureBox
    Friend WithEvents pic_hasEnter_11 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_hasEnter_18 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_19 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_17 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_15 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_16 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_12 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_14 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_11 As System.Windows.Forms.Button
    Friend WithEvents btn_hasEnter_13 As System.Windows.Forms.Button
    Friend WithEvents pic_hasEnter_10 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_hasEnter_10 As System.Windows.Forms.Button
End Class
