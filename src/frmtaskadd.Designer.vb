<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmtaskadd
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmtaskadd))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txttitle = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtdescription = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.comactmode = New System.Windows.Forms.ComboBox
        Me.dtp1 = New System.Windows.Forms.DateTimePicker
        Me.chkrepeat = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.comact = New System.Windows.Forms.ComboBox
        Me.txtaddress = New System.Windows.Forms.TextBox
        Me.cmdofile = New System.Windows.Forms.Button
        Me.cmdok = New System.Windows.Forms.Button
        Me.cmdcancel = New System.Windows.Forms.Button
        Me.chknow = New System.Windows.Forms.CheckBox
        Me.txttext = New System.Windows.Forms.TextBox
        Me.chktasksound = New System.Windows.Forms.CheckBox
        Me.grpweekday = New System.Windows.Forms.GroupBox
        Me.xq4 = New System.Windows.Forms.CheckBox
        Me.xq0 = New System.Windows.Forms.CheckBox
        Me.xq3 = New System.Windows.Forms.CheckBox
        Me.xq6 = New System.Windows.Forms.CheckBox
        Me.xq5 = New System.Windows.Forms.CheckBox
        Me.xq2 = New System.Windows.Forms.CheckBox
        Me.xq1 = New System.Windows.Forms.CheckBox
        Me.grpweekday.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "任务名称"
        '
        'txttitle
        '
        Me.txttitle.Location = New System.Drawing.Point(71, 6)
        Me.txttitle.Name = "txttitle"
        Me.txttitle.Size = New System.Drawing.Size(148, 21)
        Me.txttitle.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "任务注释"
        '
        'txtdescription
        '
        Me.txtdescription.Location = New System.Drawing.Point(71, 35)
        Me.txtdescription.Multiline = True
        Me.txtdescription.Name = "txtdescription"
        Me.txtdescription.Size = New System.Drawing.Size(209, 75)
        Me.txtdescription.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 119)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "执行方式:"
        '
        'comactmode
        '
        Me.comactmode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comactmode.FormattingEnabled = True
        Me.comactmode.Items.AddRange(New Object() {"倒计时", "定时（时间）", "定时（星期）", "定时（月日）", "定时（年月日）"})
        Me.comactmode.Location = New System.Drawing.Point(71, 116)
        Me.comactmode.Name = "comactmode"
        Me.comactmode.Size = New System.Drawing.Size(101, 20)
        Me.comactmode.TabIndex = 2
        '
        'dtp1
        '
        Me.dtp1.CustomFormat = "MM月dd日 HH:mm:ss"
        Me.dtp1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp1.Location = New System.Drawing.Point(71, 142)
        Me.dtp1.Name = "dtp1"
        Me.dtp1.Size = New System.Drawing.Size(129, 21)
        Me.dtp1.TabIndex = 3
        '
        'chkrepeat
        '
        Me.chkrepeat.AutoSize = True
        Me.chkrepeat.Location = New System.Drawing.Point(178, 119)
        Me.chkrepeat.Name = "chkrepeat"
        Me.chkrepeat.Size = New System.Drawing.Size(48, 16)
        Me.chkrepeat.TabIndex = 4
        Me.chkrepeat.Text = "重复"
        Me.chkrepeat.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 237)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "动    作:"
        '
        'comact
        '
        Me.comact.FormattingEnabled = True
        Me.comact.Items.AddRange(New Object() {"文字提醒", "关    机", "重新启动", "注    销", "锁    定"})
        Me.comact.Location = New System.Drawing.Point(71, 233)
        Me.comact.Name = "comact"
        Me.comact.Size = New System.Drawing.Size(82, 20)
        Me.comact.TabIndex = 5
        '
        'txtaddress
        '
        Me.txtaddress.Location = New System.Drawing.Point(142, 259)
        Me.txtaddress.Name = "txtaddress"
        Me.txtaddress.ReadOnly = True
        Me.txtaddress.Size = New System.Drawing.Size(124, 21)
        Me.txtaddress.TabIndex = 7
        '
        'cmdofile
        '
        Me.cmdofile.Location = New System.Drawing.Point(272, 259)
        Me.cmdofile.Name = "cmdofile"
        Me.cmdofile.Size = New System.Drawing.Size(19, 23)
        Me.cmdofile.TabIndex = 8
        Me.cmdofile.Text = "……"
        Me.cmdofile.UseVisualStyleBackColor = True
        '
        'cmdok
        '
        Me.cmdok.Location = New System.Drawing.Point(56, 302)
        Me.cmdok.Name = "cmdok"
        Me.cmdok.Size = New System.Drawing.Size(75, 23)
        Me.cmdok.TabIndex = 9
        Me.cmdok.Text = "确定"
        Me.cmdok.UseVisualStyleBackColor = True
        '
        'cmdcancel
        '
        Me.cmdcancel.Location = New System.Drawing.Point(168, 302)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdcancel.TabIndex = 10
        Me.cmdcancel.Text = "取消"
        Me.cmdcancel.UseVisualStyleBackColor = True
        '
        'chknow
        '
        Me.chknow.AutoSize = True
        Me.chknow.Location = New System.Drawing.Point(228, 119)
        Me.chknow.Name = "chknow"
        Me.chknow.Size = New System.Drawing.Size(72, 16)
        Me.chknow.TabIndex = 14
        Me.chknow.TabStop = False
        Me.chknow.Text = "立即执行"
        Me.chknow.UseVisualStyleBackColor = True
        '
        'txttext
        '
        Me.txttext.Location = New System.Drawing.Point(159, 232)
        Me.txttext.Name = "txttext"
        Me.txttext.Size = New System.Drawing.Size(132, 21)
        Me.txttext.TabIndex = 6
        '
        'chktasksound
        '
        Me.chktasksound.AutoSize = True
        Me.chktasksound.Location = New System.Drawing.Point(69, 261)
        Me.chktasksound.Name = "chktasksound"
        Me.chktasksound.Size = New System.Drawing.Size(72, 16)
        Me.chktasksound.TabIndex = 7
        Me.chktasksound.Text = "播放声音"
        Me.chktasksound.UseVisualStyleBackColor = True
        '
        'grpweekday
        '
        Me.grpweekday.Controls.Add(Me.xq4)
        Me.grpweekday.Controls.Add(Me.xq0)
        Me.grpweekday.Controls.Add(Me.xq3)
        Me.grpweekday.Controls.Add(Me.xq6)
        Me.grpweekday.Controls.Add(Me.xq5)
        Me.grpweekday.Controls.Add(Me.xq2)
        Me.grpweekday.Controls.Add(Me.xq1)
        Me.grpweekday.Location = New System.Drawing.Point(14, 165)
        Me.grpweekday.Name = "grpweekday"
        Me.grpweekday.Size = New System.Drawing.Size(286, 58)
        Me.grpweekday.TabIndex = 15
        Me.grpweekday.TabStop = False
        Me.grpweekday.Text = "周选择"
        '
        'xq4
        '
        Me.xq4.AutoSize = True
        Me.xq4.Location = New System.Drawing.Point(216, 15)
        Me.xq4.Name = "xq4"
        Me.xq4.Size = New System.Drawing.Size(60, 16)
        Me.xq4.TabIndex = 16
        Me.xq4.TabStop = False
        Me.xq4.Text = "星期四"
        Me.xq4.UseVisualStyleBackColor = True
        '
        'xq0
        '
        Me.xq0.AutoSize = True
        Me.xq0.ForeColor = System.Drawing.Color.Red
        Me.xq0.Location = New System.Drawing.Point(146, 36)
        Me.xq0.Name = "xq0"
        Me.xq0.Size = New System.Drawing.Size(60, 16)
        Me.xq0.TabIndex = 16
        Me.xq0.TabStop = False
        Me.xq0.Text = "星期日"
        Me.xq0.UseVisualStyleBackColor = True
        '
        'xq3
        '
        Me.xq3.AutoSize = True
        Me.xq3.Location = New System.Drawing.Point(146, 15)
        Me.xq3.Name = "xq3"
        Me.xq3.Size = New System.Drawing.Size(60, 16)
        Me.xq3.TabIndex = 16
        Me.xq3.TabStop = False
        Me.xq3.Text = "星期三"
        Me.xq3.UseVisualStyleBackColor = True
        '
        'xq6
        '
        Me.xq6.AutoSize = True
        Me.xq6.ForeColor = System.Drawing.Color.Red
        Me.xq6.Location = New System.Drawing.Point(76, 36)
        Me.xq6.Name = "xq6"
        Me.xq6.Size = New System.Drawing.Size(60, 16)
        Me.xq6.TabIndex = 16
        Me.xq6.TabStop = False
        Me.xq6.Text = "星期六"
        Me.xq6.UseVisualStyleBackColor = True
        '
        'xq5
        '
        Me.xq5.AutoSize = True
        Me.xq5.Location = New System.Drawing.Point(6, 36)
        Me.xq5.Name = "xq5"
        Me.xq5.Size = New System.Drawing.Size(60, 16)
        Me.xq5.TabIndex = 16
        Me.xq5.TabStop = False
        Me.xq5.Text = "星期五"
        Me.xq5.UseVisualStyleBackColor = True
        '
        'xq2
        '
        Me.xq2.AutoSize = True
        Me.xq2.Location = New System.Drawing.Point(76, 15)
        Me.xq2.Name = "xq2"
        Me.xq2.Size = New System.Drawing.Size(60, 16)
        Me.xq2.TabIndex = 16
        Me.xq2.TabStop = False
        Me.xq2.Text = "星期二"
        Me.xq2.UseVisualStyleBackColor = True
        '
        'xq1
        '
        Me.xq1.AutoSize = True
        Me.xq1.Location = New System.Drawing.Point(6, 15)
        Me.xq1.Name = "xq1"
        Me.xq1.Size = New System.Drawing.Size(60, 16)
        Me.xq1.TabIndex = 16
        Me.xq1.TabStop = False
        Me.xq1.Text = "星期一"
        Me.xq1.UseVisualStyleBackColor = True
        '
        'frmtaskadd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(303, 334)
        Me.Controls.Add(Me.grpweekday)
        Me.Controls.Add(Me.chktasksound)
        Me.Controls.Add(Me.chknow)
        Me.Controls.Add(Me.cmdcancel)
        Me.Controls.Add(Me.txttext)
        Me.Controls.Add(Me.cmdofile)
        Me.Controls.Add(Me.txtaddress)
        Me.Controls.Add(Me.cmdok)
        Me.Controls.Add(Me.comact)
        Me.Controls.Add(Me.chkrepeat)
        Me.Controls.Add(Me.dtp1)
        Me.Controls.Add(Me.comactmode)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtdescription)
        Me.Controls.Add(Me.txttitle)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmtaskadd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "任务添加"
        Me.grpweekday.ResumeLayout(False)
        Me.grpweekday.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txttitle As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtdescription As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents comactmode As System.Windows.Forms.ComboBox
    Friend WithEvents dtp1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkrepeat As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents comact As System.Windows.Forms.ComboBox
    Friend WithEvents txtaddress As System.Windows.Forms.TextBox
    Friend WithEvents cmdofile As System.Windows.Forms.Button
    Friend WithEvents cmdok As System.Windows.Forms.Button
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents chknow As System.Windows.Forms.CheckBox
    Friend WithEvents txttext As System.Windows.Forms.TextBox
    Friend WithEvents chktasksound As System.Windows.Forms.CheckBox
    Friend WithEvents grpweekday As System.Windows.Forms.GroupBox
    Friend WithEvents xq4 As System.Windows.Forms.CheckBox
    Friend WithEvents xq0 As System.Windows.Forms.CheckBox
    Friend WithEvents xq3 As System.Windows.Forms.CheckBox
    Friend WithEvents xq6 As System.Windows.Forms.CheckBox
    Friend WithEvents xq5 As System.Windows.Forms.CheckBox
    Friend WithEvents xq2 As System.Windows.Forms.CheckBox
    Friend WithEvents xq1 As System.Windows.Forms.CheckBox
End Class
