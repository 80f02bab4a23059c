<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmerrorstat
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmerrorstat))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.grpbeizhu = New System.Windows.Forms.GroupBox
        Me.cmd1save2 = New System.Windows.Forms.Button
        Me.txtexamone = New System.Windows.Forms.TextBox
        Me.txtfenshu = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdaddsmall = New System.Windows.Forms.Button
        Me.cmd1del = New System.Windows.Forms.Button
        Me.cmdaddbig = New System.Windows.Forms.Button
        Me.cmd1save1 = New System.Windows.Forms.Button
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblshowmessage = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txt2fenshu = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblzongfen = New System.Windows.Forms.Label
        Me.lblscorerate = New System.Windows.Forms.Label
        Me.lbltihao = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TreeView2 = New System.Windows.Forms.TreeView
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblstudentsum = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.listbanji = New System.Windows.Forms.ListBox
        Me.listxuesheng = New System.Windows.Forms.ListBox
        Me.txtshou = New System.Windows.Forms.TextBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Label11 = New System.Windows.Forms.Label
        Me.lbl3showmessage = New System.Windows.Forms.Label
        Me.cmd3refresh = New System.Windows.Forms.Button
        Me.TreeView3 = New System.Windows.Forms.TreeView
        Me.Label7 = New System.Windows.Forms.Label
        Me.listbanji2 = New System.Windows.Forms.ListBox
        Me.listexam = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpzuoyebeizhu = New System.Windows.Forms.GroupBox
        Me.cmd1clear = New System.Windows.Forms.Button
        Me.cmdzuoyebeizhusave = New System.Windows.Forms.Button
        Me.txtexambackup = New System.Windows.Forms.TextBox
        Me.cmdqiehuan = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.grpbeizhu.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.grpzuoyebeizhu.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(198, 6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(329, 414)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grpbeizhu)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(321, 389)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "准备工作"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'grpbeizhu
        '
        Me.grpbeizhu.Controls.Add(Me.cmd1save2)
        Me.grpbeizhu.Controls.Add(Me.txtexamone)
        Me.grpbeizhu.Controls.Add(Me.txtfenshu)
        Me.grpbeizhu.Controls.Add(Me.Label3)
        Me.grpbeizhu.Controls.Add(Me.Label2)
        Me.grpbeizhu.Location = New System.Drawing.Point(148, 6)
        Me.grpbeizhu.Name = "grpbeizhu"
        Me.grpbeizhu.Size = New System.Drawing.Size(170, 377)
        Me.grpbeizhu.TabIndex = 4
        Me.grpbeizhu.TabStop = False
        Me.grpbeizhu.Text = "各题分值及备注"
        '
        'cmd1save2
        '
        Me.cmd1save2.Location = New System.Drawing.Point(47, 348)
        Me.cmd1save2.Name = "cmd1save2"
        Me.cmd1save2.Size = New System.Drawing.Size(76, 23)
        Me.cmd1save2.TabIndex = 6
        Me.cmd1save2.Text = "保存"
        Me.cmd1save2.UseVisualStyleBackColor = True
        '
        'txtexamone
        '
        Me.txtexamone.Location = New System.Drawing.Point(8, 93)
        Me.txtexamone.Multiline = True
        Me.txtexamone.Name = "txtexamone"
        Me.txtexamone.Size = New System.Drawing.Size(156, 249)
        Me.txtexamone.TabIndex = 5
        '
        'txtfenshu
        '
        Me.txtfenshu.Location = New System.Drawing.Point(8, 36)
        Me.txtfenshu.Name = "txtfenshu"
        Me.txtfenshu.Size = New System.Drawing.Size(41, 21)
        Me.txtfenshu.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "备注"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "分值"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdaddsmall)
        Me.GroupBox1.Controls.Add(Me.cmd1del)
        Me.GroupBox1.Controls.Add(Me.cmdaddbig)
        Me.GroupBox1.Controls.Add(Me.cmd1save1)
        Me.GroupBox1.Controls.Add(Me.TreeView1)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(136, 377)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "题量设置"
        '
        'cmdaddsmall
        '
        Me.cmdaddsmall.Enabled = False
        Me.cmdaddsmall.Location = New System.Drawing.Point(68, 320)
        Me.cmdaddsmall.Name = "cmdaddsmall"
        Me.cmdaddsmall.Size = New System.Drawing.Size(62, 23)
        Me.cmdaddsmall.TabIndex = 3
        Me.cmdaddsmall.TabStop = False
        Me.cmdaddsmall.Text = "添加小题"
        Me.cmdaddsmall.UseVisualStyleBackColor = True
        '
        'cmd1del
        '
        Me.cmd1del.Enabled = False
        Me.cmd1del.Location = New System.Drawing.Point(4, 348)
        Me.cmd1del.Name = "cmd1del"
        Me.cmd1del.Size = New System.Drawing.Size(62, 23)
        Me.cmd1del.TabIndex = 4
        Me.cmd1del.TabStop = False
        Me.cmd1del.Text = "删除"
        Me.cmd1del.UseVisualStyleBackColor = True
        '
        'cmdaddbig
        '
        Me.cmdaddbig.Enabled = False
        Me.cmdaddbig.Location = New System.Drawing.Point(4, 320)
        Me.cmdaddbig.Name = "cmdaddbig"
        Me.cmdaddbig.Size = New System.Drawing.Size(62, 23)
        Me.cmdaddbig.TabIndex = 2
        Me.cmdaddbig.TabStop = False
        Me.cmdaddbig.Text = "添加大题"
        Me.cmdaddbig.UseVisualStyleBackColor = True
        '
        'cmd1save1
        '
        Me.cmd1save1.Location = New System.Drawing.Point(68, 348)
        Me.cmd1save1.Name = "cmd1save1"
        Me.cmd1save1.Size = New System.Drawing.Size(62, 23)
        Me.cmd1save1.TabIndex = 5
        Me.cmd1save1.TabStop = False
        Me.cmd1save1.Text = "设置"
        Me.cmd1save1.UseVisualStyleBackColor = True
        '
        'TreeView1
        '
        Me.TreeView1.FullRowSelect = True
        Me.TreeView1.HideSelection = False
        Me.TreeView1.Location = New System.Drawing.Point(6, 20)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(124, 298)
        Me.TreeView1.TabIndex = 3
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.lblshowmessage)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.TreeView2)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.lblstudentsum)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.listbanji)
        Me.TabPage2.Controls.Add(Me.listxuesheng)
        Me.TabPage2.Controls.Add(Me.txtshou)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(321, 389)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "具体操作"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 205)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, 12)
        Me.Label10.TabIndex = 42
        Me.Label10.Text = "得分率统计："
        '
        'lblshowmessage
        '
        Me.lblshowmessage.Location = New System.Drawing.Point(8, 222)
        Me.lblshowmessage.Name = "lblshowmessage"
        Me.lblshowmessage.Size = New System.Drawing.Size(87, 164)
        Me.lblshowmessage.TabIndex = 41
        Me.lblshowmessage.Text = "Label10"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txt2fenshu)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.lblzongfen)
        Me.GroupBox2.Controls.Add(Me.lblscorerate)
        Me.GroupBox2.Controls.Add(Me.lbltihao)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(99, 299)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(214, 75)
        Me.GroupBox2.TabIndex = 40
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "操作"
        '
        'txt2fenshu
        '
        Me.txt2fenshu.Location = New System.Drawing.Point(142, 40)
        Me.txt2fenshu.MaxLength = 5
        Me.txt2fenshu.Name = "txt2fenshu"
        Me.txt2fenshu.Size = New System.Drawing.Size(49, 21)
        Me.txt2fenshu.TabIndex = 9
        Me.txt2fenshu.Text = "12345"
        Me.txt2fenshu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(112, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "分数"
        '
        'lblzongfen
        '
        Me.lblzongfen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblzongfen.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblzongfen.Location = New System.Drawing.Point(142, 17)
        Me.lblzongfen.Name = "lblzongfen"
        Me.lblzongfen.Size = New System.Drawing.Size(49, 20)
        Me.lblzongfen.TabIndex = 36
        Me.lblzongfen.Text = "8"
        Me.lblzongfen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblscorerate
        '
        Me.lblscorerate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblscorerate.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblscorerate.Location = New System.Drawing.Point(41, 40)
        Me.lblscorerate.Name = "lblscorerate"
        Me.lblscorerate.Size = New System.Drawing.Size(57, 20)
        Me.lblscorerate.TabIndex = 36
        Me.lblscorerate.Text = "题号"
        Me.lblscorerate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbltihao
        '
        Me.lbltihao.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbltihao.Location = New System.Drawing.Point(41, 17)
        Me.lbltihao.Name = "lbltihao"
        Me.lbltihao.Size = New System.Drawing.Size(57, 20)
        Me.lbltihao.TabIndex = 36
        Me.lbltihao.Text = "题号"
        Me.lbltihao.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(2, 44)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 12)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "得分率"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(112, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 36
        Me.Label8.Text = "总分"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 36
        Me.Label4.Text = "题号"
        '
        'TreeView2
        '
        Me.TreeView2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TreeView2.FullRowSelect = True
        Me.TreeView2.HideSelection = False
        Me.TreeView2.Location = New System.Drawing.Point(189, 23)
        Me.TreeView2.Name = "TreeView2"
        Me.TreeView2.Size = New System.Drawing.Size(124, 268)
        Me.TreeView2.TabIndex = 8
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(187, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 36
        Me.Label12.Text = "得分明细"
        '
        'lblstudentsum
        '
        Me.lblstudentsum.AutoSize = True
        Me.lblstudentsum.Location = New System.Drawing.Point(97, 7)
        Me.lblstudentsum.Name = "lblstudentsum"
        Me.lblstudentsum.Size = New System.Drawing.Size(53, 12)
        Me.lblstudentsum.TabIndex = 36
        Me.lblstudentsum.Text = "学生人数"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 36
        Me.Label5.Text = "任教班级"
        '
        'listbanji
        '
        Me.listbanji.FormattingEnabled = True
        Me.listbanji.ItemHeight = 12
        Me.listbanji.Location = New System.Drawing.Point(8, 23)
        Me.listbanji.Name = "listbanji"
        Me.listbanji.Size = New System.Drawing.Size(87, 148)
        Me.listbanji.TabIndex = 7
        Me.listbanji.TabStop = False
        '
        'listxuesheng
        '
        Me.listxuesheng.FormattingEnabled = True
        Me.listxuesheng.ItemHeight = 12
        Me.listxuesheng.Location = New System.Drawing.Point(99, 23)
        Me.listxuesheng.Name = "listxuesheng"
        Me.listxuesheng.Size = New System.Drawing.Size(69, 268)
        Me.listxuesheng.TabIndex = 35
        Me.listxuesheng.TabStop = False
        '
        'txtshou
        '
        Me.txtshou.Location = New System.Drawing.Point(8, 178)
        Me.txtshou.Name = "txtshou"
        Me.txtshou.Size = New System.Drawing.Size(87, 21)
        Me.txtshou.TabIndex = 7
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.lbl3showmessage)
        Me.TabPage3.Controls.Add(Me.cmd3refresh)
        Me.TabPage3.Controls.Add(Me.TreeView3)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.listbanji2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 21)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(321, 389)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "结果查看"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(22, 225)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(77, 12)
        Me.Label11.TabIndex = 43
        Me.Label11.Text = "得分率统计："
        '
        'lbl3showmessage
        '
        Me.lbl3showmessage.AutoSize = True
        Me.lbl3showmessage.Location = New System.Drawing.Point(22, 242)
        Me.lbl3showmessage.Name = "lbl3showmessage"
        Me.lbl3showmessage.Size = New System.Drawing.Size(47, 12)
        Me.lbl3showmessage.TabIndex = 42
        Me.lbl3showmessage.Text = "Label10"
        '
        'cmd3refresh
        '
        Me.cmd3refresh.Location = New System.Drawing.Point(42, 187)
        Me.cmd3refresh.Name = "cmd3refresh"
        Me.cmd3refresh.Size = New System.Drawing.Size(75, 23)
        Me.cmd3refresh.TabIndex = 40
        Me.cmd3refresh.Text = "刷新"
        Me.cmd3refresh.UseVisualStyleBackColor = True
        '
        'TreeView3
        '
        Me.TreeView3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TreeView3.FullRowSelect = True
        Me.TreeView3.HideSelection = False
        Me.TreeView3.Location = New System.Drawing.Point(129, 23)
        Me.TreeView3.Name = "TreeView3"
        Me.TreeView3.Size = New System.Drawing.Size(184, 360)
        Me.TreeView3.TabIndex = 39
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(34, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 38
        Me.Label7.Text = "参考班级"
        '
        'listbanji2
        '
        Me.listbanji2.FormattingEnabled = True
        Me.listbanji2.ItemHeight = 12
        Me.listbanji2.Location = New System.Drawing.Point(36, 23)
        Me.listbanji2.Name = "listbanji2"
        Me.listbanji2.Size = New System.Drawing.Size(87, 148)
        Me.listbanji2.TabIndex = 37
        Me.listbanji2.TabStop = False
        '
        'listexam
        '
        Me.listexam.FormattingEnabled = True
        Me.listexam.ItemHeight = 12
        Me.listexam.Location = New System.Drawing.Point(7, 20)
        Me.listexam.Name = "listexam"
        Me.listexam.Size = New System.Drawing.Size(176, 172)
        Me.listexam.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 208)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "备注"
        '
        'grpzuoyebeizhu
        '
        Me.grpzuoyebeizhu.Controls.Add(Me.cmd1clear)
        Me.grpzuoyebeizhu.Controls.Add(Me.Label1)
        Me.grpzuoyebeizhu.Controls.Add(Me.cmdzuoyebeizhusave)
        Me.grpzuoyebeizhu.Controls.Add(Me.listexam)
        Me.grpzuoyebeizhu.Controls.Add(Me.txtexambackup)
        Me.grpzuoyebeizhu.Location = New System.Drawing.Point(3, 6)
        Me.grpzuoyebeizhu.Name = "grpzuoyebeizhu"
        Me.grpzuoyebeizhu.Size = New System.Drawing.Size(189, 414)
        Me.grpzuoyebeizhu.TabIndex = 33
        Me.grpzuoyebeizhu.TabStop = False
        Me.grpzuoyebeizhu.Text = "成绩表"
        '
        'cmd1clear
        '
        Me.cmd1clear.Location = New System.Drawing.Point(35, 381)
        Me.cmd1clear.Name = "cmd1clear"
        Me.cmd1clear.Size = New System.Drawing.Size(42, 23)
        Me.cmd1clear.TabIndex = 33
        Me.cmd1clear.TabStop = False
        Me.cmd1clear.Text = "清空"
        Me.cmd1clear.UseVisualStyleBackColor = True
        '
        'cmdzuoyebeizhusave
        '
        Me.cmdzuoyebeizhusave.Location = New System.Drawing.Point(102, 381)
        Me.cmdzuoyebeizhusave.Name = "cmdzuoyebeizhusave"
        Me.cmdzuoyebeizhusave.Size = New System.Drawing.Size(42, 23)
        Me.cmdzuoyebeizhusave.TabIndex = 2
        Me.cmdzuoyebeizhusave.Text = "保存"
        Me.cmdzuoyebeizhusave.UseVisualStyleBackColor = True
        '
        'txtexambackup
        '
        Me.txtexambackup.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtexambackup.Location = New System.Drawing.Point(7, 223)
        Me.txtexambackup.Multiline = True
        Me.txtexambackup.Name = "txtexambackup"
        Me.txtexambackup.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtexambackup.Size = New System.Drawing.Size(176, 146)
        Me.txtexambackup.TabIndex = 1
        Me.txtexambackup.Text = "你好"
        '
        'cmdqiehuan
        '
        Me.cmdqiehuan.Location = New System.Drawing.Point(204, 431)
        Me.cmdqiehuan.Name = "cmdqiehuan"
        Me.cmdqiehuan.Size = New System.Drawing.Size(121, 23)
        Me.cmdqiehuan.TabIndex = 34
        Me.cmdqiehuan.TabStop = False
        Me.cmdqiehuan.Text = "返回主界面"
        Me.cmdqiehuan.UseVisualStyleBackColor = True
        '
        'frmerrorstat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(527, 466)
        Me.Controls.Add(Me.cmdqiehuan)
        Me.Controls.Add(Me.grpzuoyebeizhu)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmerrorstat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "错误率统计"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.grpbeizhu.ResumeLayout(False)
        Me.grpbeizhu.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.grpzuoyebeizhu.ResumeLayout(False)
        Me.grpzuoyebeizhu.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents listexam As System.Windows.Forms.ListBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents cmd1save1 As System.Windows.Forms.Button
    Friend WithEvents grpbeizhu As System.Windows.Forms.GroupBox
    Friend WithEvents grpzuoyebeizhu As System.Windows.Forms.GroupBox
    Friend WithEvents cmd1clear As System.Windows.Forms.Button
    Friend WithEvents cmdzuoyebeizhusave As System.Windows.Forms.Button
    Friend WithEvents txtexambackup As System.Windows.Forms.TextBox
    Friend WithEvents cmdqiehuan As System.Windows.Forms.Button
    Friend WithEvents cmdaddsmall As System.Windows.Forms.Button
    Friend WithEvents cmdaddbig As System.Windows.Forms.Button
    Friend WithEvents cmd1del As System.Windows.Forms.Button
    Friend WithEvents txtexamone As System.Windows.Forms.TextBox
    Friend WithEvents txtfenshu As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmd1save2 As System.Windows.Forms.Button
    Friend WithEvents listbanji As System.Windows.Forms.ListBox
    Friend WithEvents listxuesheng As System.Windows.Forms.ListBox
    Friend WithEvents txtshou As System.Windows.Forms.TextBox
    Friend WithEvents TreeView2 As System.Windows.Forms.TreeView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblstudentsum As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbltihao As System.Windows.Forms.Label
    Friend WithEvents txt2fenshu As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents listbanji2 As System.Windows.Forms.ListBox
    Friend WithEvents TreeView3 As System.Windows.Forms.TreeView
    Friend WithEvents lblzongfen As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblscorerate As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblshowmessage As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmd3refresh As System.Windows.Forms.Button
    Friend WithEvents lbl3showmessage As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
End Class
