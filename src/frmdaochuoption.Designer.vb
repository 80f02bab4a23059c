<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmdaochuoption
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optall = New System.Windows.Forms.RadioButton()
        Me.optlixiao = New System.Windows.Forms.RadioButton()
        Me.optzaixiao = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optall2 = New System.Windows.Forms.RadioButton()
        Me.optmingdan = New System.Windows.Forms.RadioButton()
        Me.cmddaochu = New System.Windows.Forms.Button()
        Me.cmdcancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optall)
        Me.GroupBox1.Controls.Add(Me.optlixiao)
        Me.GroupBox1.Controls.Add(Me.optzaixiao)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 41)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(72, 127)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "选项1"
        '
        'optall
        '
        Me.optall.AutoSize = True
        Me.optall.Location = New System.Drawing.Point(6, 91)
        Me.optall.Name = "optall"
        Me.optall.Size = New System.Drawing.Size(47, 16)
        Me.optall.TabIndex = 2
        Me.optall.TabStop = True
        Me.optall.Text = "全部"
        Me.optall.UseVisualStyleBackColor = True
        '
        'optlixiao
        '
        Me.optlixiao.AutoSize = True
        Me.optlixiao.Location = New System.Drawing.Point(6, 54)
        Me.optlixiao.Name = "optlixiao"
        Me.optlixiao.Size = New System.Drawing.Size(47, 16)
        Me.optlixiao.TabIndex = 1
        Me.optlixiao.TabStop = True
        Me.optlixiao.Text = "离校"
        Me.optlixiao.UseVisualStyleBackColor = True
        '
        'optzaixiao
        '
        Me.optzaixiao.AutoSize = True
        Me.optzaixiao.Checked = True
        Me.optzaixiao.Location = New System.Drawing.Point(6, 20)
        Me.optzaixiao.Name = "optzaixiao"
        Me.optzaixiao.Size = New System.Drawing.Size(47, 16)
        Me.optzaixiao.TabIndex = 0
        Me.optzaixiao.TabStop = True
        Me.optzaixiao.Text = "在校"
        Me.optzaixiao.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optall2)
        Me.GroupBox2.Controls.Add(Me.optmingdan)
        Me.GroupBox2.Location = New System.Drawing.Point(107, 51)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(72, 107)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "选项2"
        '
        'optall2
        '
        Me.optall2.AutoSize = True
        Me.optall2.Location = New System.Drawing.Point(6, 66)
        Me.optall2.Name = "optall2"
        Me.optall2.Size = New System.Drawing.Size(47, 16)
        Me.optall2.TabIndex = 4
        Me.optall2.TabStop = True
        Me.optall2.Text = "全部"
        Me.optall2.UseVisualStyleBackColor = True
        '
        'optmingdan
        '
        Me.optmingdan.AutoSize = True
        Me.optmingdan.Checked = True
        Me.optmingdan.Location = New System.Drawing.Point(6, 27)
        Me.optmingdan.Name = "optmingdan"
        Me.optmingdan.Size = New System.Drawing.Size(59, 16)
        Me.optmingdan.TabIndex = 3
        Me.optmingdan.TabStop = True
        Me.optmingdan.Text = "仅名单"
        Me.optmingdan.UseVisualStyleBackColor = True
        '
        'cmddaochu
        '
        Me.cmddaochu.Location = New System.Drawing.Point(208, 78)
        Me.cmddaochu.Name = "cmddaochu"
        Me.cmddaochu.Size = New System.Drawing.Size(75, 23)
        Me.cmddaochu.TabIndex = 5
        Me.cmddaochu.Text = "导出"
        Me.cmddaochu.UseVisualStyleBackColor = True
        '
        'cmdcancel
        '
        Me.cmdcancel.Location = New System.Drawing.Point(208, 117)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdcancel.TabIndex = 6
        Me.cmdcancel.Text = "返回"
        Me.cmdcancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Label1"
        '
        'frmdaochuoption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(312, 185)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdcancel)
        Me.Controls.Add(Me.cmddaochu)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmdaochuoption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "导出选项"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optall As System.Windows.Forms.RadioButton
    Friend WithEvents optlixiao As System.Windows.Forms.RadioButton
    Friend WithEvents optzaixiao As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optall2 As System.Windows.Forms.RadioButton
    Friend WithEvents optmingdan As System.Windows.Forms.RadioButton
    Friend WithEvents cmddaochu As System.Windows.Forms.Button
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
