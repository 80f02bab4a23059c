<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wannianli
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(wannianli))
        Me.pnl1 = New System.Windows.Forms.Panel()
        Me.txt6 = New System.Windows.Forms.TextBox()
        Me.txt4 = New System.Windows.Forms.TextBox()
        Me.lbloldli0 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblnewli0 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.commonth = New System.Windows.Forms.ComboBox()
        Me.comyear = New System.Windows.Forms.ComboBox()
        Me.lbljianguo = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbldate = New System.Windows.Forms.Label()
        Me.lblshijian = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdyeardown = New System.Windows.Forms.Button()
        Me.cmdyearup = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdmonthdown = New System.Windows.Forms.Button()
        Me.cmdmonthup = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.dtp1 = New System.Windows.Forms.DateTimePicker()
        Me.dtp2 = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtdays = New System.Windows.Forms.TextBox()
        Me.cmdcal = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdsetwallpaper = New System.Windows.Forms.Button()
        Me.cmdcancel = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.pnl1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnl1
        '
        Me.pnl1.BackColor = System.Drawing.SystemColors.Window
        Me.pnl1.Controls.Add(Me.txt6)
        Me.pnl1.Controls.Add(Me.txt4)
        Me.pnl1.Controls.Add(Me.lbloldli0)
        Me.pnl1.Controls.Add(Me.Label10)
        Me.pnl1.Controls.Add(Me.Label7)
        Me.pnl1.Controls.Add(Me.Label9)
        Me.pnl1.Controls.Add(Me.Label6)
        Me.pnl1.Controls.Add(Me.Label5)
        Me.pnl1.Controls.Add(Me.Label8)
        Me.pnl1.Controls.Add(Me.Label4)
        Me.pnl1.Controls.Add(Me.lblnewli0)
        Me.pnl1.Controls.Add(Me.Panel2)
        Me.pnl1.Location = New System.Drawing.Point(167, 0)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.Size = New System.Drawing.Size(585, 490)
        Me.pnl1.TabIndex = 0
        '
        'txt6
        '
        Me.txt6.BackColor = System.Drawing.Color.Teal
        Me.txt6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt6.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txt6.ForeColor = System.Drawing.Color.Red
        Me.txt6.Location = New System.Drawing.Point(1000, 1000)
        Me.txt6.Multiline = True
        Me.txt6.Name = "txt6"
        Me.txt6.Size = New System.Drawing.Size(181, 50)
        Me.txt6.TabIndex = 2
        Me.txt6.Text = "txt6"
        '
        'txt4
        '
        Me.txt4.BackColor = System.Drawing.Color.Navy
        Me.txt4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt4.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txt4.ForeColor = System.Drawing.Color.Blue
        Me.txt4.Location = New System.Drawing.Point(1000, 1000)
        Me.txt4.Multiline = True
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(181, 70)
        Me.txt4.TabIndex = 2
        Me.txt4.Text = "txt4"
        '
        'lbloldli0
        '
        Me.lbloldli0.BackColor = System.Drawing.Color.Transparent
        Me.lbloldli0.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lbloldli0.Location = New System.Drawing.Point(8, 97)
        Me.lbloldli0.Name = "lbloldli0"
        Me.lbloldli0.Size = New System.Drawing.Size(77, 23)
        Me.lbloldli0.TabIndex = 5
        Me.lbloldli0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(506, 30)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, 23)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "六"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(257, 30)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(77, 23)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "三"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(423, 30)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 23)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "五"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(174, 30)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 23)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "二"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(91, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 23)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "一"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(340, 30)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 23)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "四"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(8, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 23)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "日"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblnewli0
        '
        Me.lblnewli0.BackColor = System.Drawing.Color.Transparent
        Me.lblnewli0.Font = New System.Drawing.Font("宋体", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblnewli0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblnewli0.Location = New System.Drawing.Point(20, 62)
        Me.lblnewli0.Name = "lblnewli0"
        Me.lblnewli0.Size = New System.Drawing.Size(53, 35)
        Me.lblnewli0.TabIndex = 3
        Me.lblnewli0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.commonth)
        Me.Panel2.Controls.Add(Me.comyear)
        Me.Panel2.Controls.Add(Me.lbljianguo)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(580, 27)
        Me.Panel2.TabIndex = 1
        '
        'commonth
        '
        Me.commonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.commonth.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.commonth.FormattingEnabled = True
        Me.commonth.Location = New System.Drawing.Point(151, 1)
        Me.commonth.Name = "commonth"
        Me.commonth.Size = New System.Drawing.Size(50, 24)
        Me.commonth.TabIndex = 1
        '
        'comyear
        '
        Me.comyear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comyear.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comyear.FormattingEnabled = True
        Me.comyear.Location = New System.Drawing.Point(48, 1)
        Me.comyear.Name = "comyear"
        Me.comyear.Size = New System.Drawing.Size(73, 24)
        Me.comyear.TabIndex = 0
        '
        'lbljianguo
        '
        Me.lbljianguo.AutoSize = True
        Me.lbljianguo.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lbljianguo.ForeColor = System.Drawing.Color.Blue
        Me.lbljianguo.Location = New System.Drawing.Point(228, 4)
        Me.lbljianguo.Name = "lbljianguo"
        Me.lbljianguo.Size = New System.Drawing.Size(91, 19)
        Me.lbljianguo.TabIndex = 2
        Me.lbljianguo.Text = "建国59年"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(202, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 19)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "月"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(123, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 19)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "年"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(1, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 19)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "公历"
        '
        'lbldate
        '
        Me.lbldate.AutoSize = True
        Me.lbldate.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lbldate.ForeColor = System.Drawing.Color.Blue
        Me.lbldate.Location = New System.Drawing.Point(1, 9)
        Me.lbldate.Name = "lbldate"
        Me.lbldate.Size = New System.Drawing.Size(157, 19)
        Me.lbldate.TabIndex = 0
        Me.lbldate.Text = "1982年05月04日"
        '
        'lblshijian
        '
        Me.lblshijian.AutoSize = True
        Me.lblshijian.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblshijian.ForeColor = System.Drawing.Color.Blue
        Me.lblshijian.Location = New System.Drawing.Point(20, 37)
        Me.lblshijian.Name = "lblshijian"
        Me.lblshijian.Size = New System.Drawing.Size(132, 16)
        Me.lblshijian.TabIndex = 0
        Me.lblshijian.Text = "11:11:11: 上午"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdyeardown)
        Me.GroupBox1.Controls.Add(Me.cmdyearup)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 77)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(69, 95)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "年调整"
        '
        'cmdyeardown
        '
        Me.cmdyeardown.Location = New System.Drawing.Point(19, 59)
        Me.cmdyeardown.Name = "cmdyeardown"
        Me.cmdyeardown.Size = New System.Drawing.Size(31, 23)
        Me.cmdyeardown.TabIndex = 3
        Me.cmdyeardown.Text = "↓"
        Me.cmdyeardown.UseVisualStyleBackColor = True
        '
        'cmdyearup
        '
        Me.cmdyearup.Location = New System.Drawing.Point(19, 20)
        Me.cmdyearup.Name = "cmdyearup"
        Me.cmdyearup.Size = New System.Drawing.Size(31, 23)
        Me.cmdyearup.TabIndex = 2
        Me.cmdyearup.Text = "↑"
        Me.cmdyearup.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdmonthdown)
        Me.GroupBox2.Controls.Add(Me.cmdmonthup)
        Me.GroupBox2.Location = New System.Drawing.Point(88, 77)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(69, 95)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "月调整"
        '
        'cmdmonthdown
        '
        Me.cmdmonthdown.Location = New System.Drawing.Point(19, 59)
        Me.cmdmonthdown.Name = "cmdmonthdown"
        Me.cmdmonthdown.Size = New System.Drawing.Size(31, 23)
        Me.cmdmonthdown.TabIndex = 5
        Me.cmdmonthdown.Text = "↓"
        Me.cmdmonthdown.UseVisualStyleBackColor = True
        '
        'cmdmonthup
        '
        Me.cmdmonthup.Location = New System.Drawing.Point(19, 20)
        Me.cmdmonthup.Name = "cmdmonthup"
        Me.cmdmonthup.Size = New System.Drawing.Size(31, 23)
        Me.cmdmonthup.TabIndex = 4
        Me.cmdmonthup.Text = "↑"
        Me.cmdmonthup.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(45, 189)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 6
        Me.Button1.TabStop = False
        Me.Button1.Text = "今日"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'dtp1
        '
        Me.dtp1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtp1.Location = New System.Drawing.Point(65, 20)
        Me.dtp1.Name = "dtp1"
        Me.dtp1.Size = New System.Drawing.Size(85, 21)
        Me.dtp1.TabIndex = 7
        '
        'dtp2
        '
        Me.dtp2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtp2.Location = New System.Drawing.Point(65, 54)
        Me.dtp2.Name = "dtp2"
        Me.dtp2.Size = New System.Drawing.Size(85, 21)
        Me.dtp2.TabIndex = 8
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtdays)
        Me.GroupBox3.Controls.Add(Me.cmdcal)
        Me.GroupBox3.Controls.Add(Me.dtp2)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.dtp1)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 232)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(156, 125)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "计算天数"
        '
        'txtdays
        '
        Me.txtdays.Location = New System.Drawing.Point(67, 89)
        Me.txtdays.Name = "txtdays"
        Me.txtdays.ReadOnly = True
        Me.txtdays.Size = New System.Drawing.Size(38, 21)
        Me.txtdays.TabIndex = 10
        '
        'cmdcal
        '
        Me.cmdcal.Location = New System.Drawing.Point(10, 88)
        Me.cmdcal.Name = "cmdcal"
        Me.cmdcal.Size = New System.Drawing.Size(51, 23)
        Me.cmdcal.TabIndex = 9
        Me.cmdcal.Text = "计算"
        Me.cmdcal.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(107, 94)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(17, 12)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "天"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 58)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "开始日期"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "开始日期"
        '
        'cmdsetwallpaper
        '
        Me.cmdsetwallpaper.Location = New System.Drawing.Point(4, 383)
        Me.cmdsetwallpaper.Name = "cmdsetwallpaper"
        Me.cmdsetwallpaper.Size = New System.Drawing.Size(75, 23)
        Me.cmdsetwallpaper.TabIndex = 6
        Me.cmdsetwallpaper.TabStop = False
        Me.cmdsetwallpaper.Text = "设为壁纸"
        Me.cmdsetwallpaper.UseVisualStyleBackColor = True
        '
        'cmdcancel
        '
        Me.cmdcancel.Location = New System.Drawing.Point(88, 383)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdcancel.TabIndex = 7
        Me.cmdcancel.TabStop = False
        Me.cmdcancel.Text = "取消"
        Me.cmdcancel.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.Location = New System.Drawing.Point(8, 415)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(147, 56)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "若要设为壁纸，壁纸必须是保存在本地的jpg格式图片！"
        '
        'wannianli
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(754, 491)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.cmdcancel)
        Me.Controls.Add(Me.cmdsetwallpaper)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblshijian)
        Me.Controls.Add(Me.lbldate)
        Me.Controls.Add(Me.pnl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "wannianli"
        Me.Text = "万年历"
        Me.pnl1.ResumeLayout(False)
        Me.pnl1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnl1 As System.Windows.Forms.Panel
    Friend WithEvents lbldate As System.Windows.Forms.Label
    Friend WithEvents lblshijian As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents commonth As System.Windows.Forms.ComboBox
    Friend WithEvents comyear As System.Windows.Forms.ComboBox
    Friend WithEvents lbljianguo As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdyeardown As System.Windows.Forms.Button
    Friend WithEvents cmdyearup As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdmonthdown As System.Windows.Forms.Button
    Friend WithEvents cmdmonthup As System.Windows.Forms.Button
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents txt6 As System.Windows.Forms.TextBox
    Friend WithEvents lblnewli0 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lbloldli0 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents dtp1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdcal As System.Windows.Forms.Button
    Friend WithEvents txtdays As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmdsetwallpaper As System.Windows.Forms.Button
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
End Class
