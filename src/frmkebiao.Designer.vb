<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmkebiao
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
        Me.dgvkebiao = New System.Windows.Forms.DataGridView
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpkaixue = New System.Windows.Forms.DateTimePicker
        Me.chkdanshuang = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.numtuichi = New System.Windows.Forms.NumericUpDown
        Me.cmdtianjia = New System.Windows.Forms.Button
        Me.cmdshanchu = New System.Windows.Forms.Button
        Me.cmdbaocun = New System.Windows.Forms.Button
        Me.cmdguanbi = New System.Windows.Forms.Button
        CType(Me.dgvkebiao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numtuichi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvkebiao
        '
        Me.dgvkebiao.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvkebiao.AllowUserToAddRows = False
        Me.dgvkebiao.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvkebiao.Location = New System.Drawing.Point(12, 12)
        Me.dgvkebiao.Name = "dgvkebiao"
        Me.dgvkebiao.RowTemplate.Height = 23
        Me.dgvkebiao.Size = New System.Drawing.Size(776, 300)
        Me.dgvkebiao.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 320)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(600, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "一行一节课，按上课先后排列；时间写成 08:00 这样；没课的格子空着或写――――；分单双周时双周的课写在双周星期几的列里。"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 348)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "开学时间"
        '
        'dtpkaixue
        '
        Me.dtpkaixue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dtpkaixue.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpkaixue.Location = New System.Drawing.Point(71, 344)
        Me.dtpkaixue.Name = "dtpkaixue"
        Me.dtpkaixue.Size = New System.Drawing.Size(110, 21)
        Me.dtpkaixue.TabIndex = 3
        '
        'chkdanshuang
        '
        Me.chkdanshuang.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkdanshuang.AutoSize = True
        Me.chkdanshuang.Location = New System.Drawing.Point(200, 347)
        Me.chkdanshuang.Name = "chkdanshuang"
        Me.chkdanshuang.Size = New System.Drawing.Size(72, 16)
        Me.chkdanshuang.TabIndex = 4
        Me.chkdanshuang.Text = "分单双周"
        Me.chkdanshuang.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(290, 348)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "时间推迟（秒）"
        '
        'numtuichi
        '
        Me.numtuichi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.numtuichi.Location = New System.Drawing.Point(385, 344)
        Me.numtuichi.Maximum = New Decimal(New Integer() {86400, 0, 0, 0})
        Me.numtuichi.Minimum = New Decimal(New Integer() {86400, 0, 0, -2147483648})
        Me.numtuichi.Name = "numtuichi"
        Me.numtuichi.Size = New System.Drawing.Size(80, 21)
        Me.numtuichi.TabIndex = 6
        '
        'cmdtianjia
        '
        Me.cmdtianjia.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdtianjia.Location = New System.Drawing.Point(470, 342)
        Me.cmdtianjia.Name = "cmdtianjia"
        Me.cmdtianjia.Size = New System.Drawing.Size(75, 23)
        Me.cmdtianjia.TabIndex = 9
        Me.cmdtianjia.Text = "添加一节"
        Me.cmdtianjia.UseVisualStyleBackColor = True
        '
        'cmdshanchu
        '
        Me.cmdshanchu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdshanchu.Location = New System.Drawing.Point(551, 342)
        Me.cmdshanchu.Name = "cmdshanchu"
        Me.cmdshanchu.Size = New System.Drawing.Size(75, 23)
        Me.cmdshanchu.TabIndex = 10
        Me.cmdshanchu.Text = "删除所选"
        Me.cmdshanchu.UseVisualStyleBackColor = True
        '
        'cmdbaocun
        '
        Me.cmdbaocun.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdbaocun.Location = New System.Drawing.Point(632, 342)
        Me.cmdbaocun.Name = "cmdbaocun"
        Me.cmdbaocun.Size = New System.Drawing.Size(75, 23)
        Me.cmdbaocun.TabIndex = 7
        Me.cmdbaocun.Text = "保存"
        Me.cmdbaocun.UseVisualStyleBackColor = True
        '
        'cmdguanbi
        '
        Me.cmdguanbi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdguanbi.Location = New System.Drawing.Point(713, 342)
        Me.cmdguanbi.Name = "cmdguanbi"
        Me.cmdguanbi.Size = New System.Drawing.Size(75, 23)
        Me.cmdguanbi.TabIndex = 8
        Me.cmdguanbi.Text = "关闭"
        Me.cmdguanbi.UseVisualStyleBackColor = True
        '
        'frmkebiao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 377)
        Me.Controls.Add(Me.cmdguanbi)
        Me.Controls.Add(Me.cmdbaocun)
        Me.Controls.Add(Me.cmdshanchu)
        Me.Controls.Add(Me.cmdtianjia)
        Me.Controls.Add(Me.numtuichi)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkdanshuang)
        Me.Controls.Add(Me.dtpkaixue)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgvkebiao)
        Me.Name = "frmkebiao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "课表设置"
        CType(Me.dgvkebiao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numtuichi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvkebiao As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpkaixue As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkdanshuang As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents numtuichi As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdtianjia As System.Windows.Forms.Button
    Friend WithEvents cmdshanchu As System.Windows.Forms.Button
    Friend WithEvents cmdbaocun As System.Windows.Forms.Button
    Friend WithEvents cmdguanbi As System.Windows.Forms.Button
End Class
