Partial Class Form2
    Inherits System.Windows.Forms.Form

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tab1 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmd1bijiao = New System.Windows.Forms.Button()
        Me.cmd1daochu = New System.Windows.Forms.Button()
        Me.com1banji = New System.Windows.Forms.ComboBox()
        Me.grp1xiugai = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmd1rename = New System.Windows.Forms.Button()
        Me.cmd1delxuesheng = New System.Windows.Forms.Button()
        Me.txt1fenshu = New System.Windows.Forms.TextBox()
        Me.txt1shou = New System.Windows.Forms.TextBox()
        Me.list1xuesheng = New System.Windows.Forms.ListBox()
        Me.list1banji = New System.Windows.Forms.ListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.grpkaoshiname = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdrename = New System.Windows.Forms.Button()
        Me.grpzuoyebeizhu = New System.Windows.Forms.GroupBox()
        Me.cmd1clear = New System.Windows.Forms.Button()
        Me.cmdzuoyebeizhusave = New System.Windows.Forms.Button()
        Me.txtbeizhu = New System.Windows.Forms.TextBox()
        Me.cmd1freshpaiming = New System.Windows.Forms.Button()
        Me.grpdaoru = New System.Windows.Forms.GroupBox()
        Me.cmd1daoru = New System.Windows.Forms.Button()
        Me.txt1daoru = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grpxinjian = New System.Windows.Forms.GroupBox()
        Me.cmd1xinjian = New System.Windows.Forms.Button()
        Me.txt1xinjian = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.listkaoshiname = New System.Windows.Forms.ListBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.datagridjunfen = New System.Windows.Forms.DataGridView()
        Me.cmd2chapaiming = New System.Windows.Forms.Button()
        Me.cmd2banpaiming = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.groupstring = New System.Windows.Forms.GroupBox()
        Me.cmd2daochu = New System.Windows.Forms.Button()
        Me.cmdselectnone = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmd2chaxun = New System.Windows.Forms.Button()
        Me.txt3taoshu = New System.Windows.Forms.TextBox()
        Me.chk3string = New System.Windows.Forms.CheckBox()
        Me.com3shengjiang = New System.Windows.Forms.ComboBox()
        Me.txt3saixuan = New System.Windows.Forms.TextBox()
        Me.com3yunsuan = New System.Windows.Forms.ComboBox()
        Me.com3like = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.com3string = New System.Windows.Forms.ComboBox()
        Me.chk3top = New System.Windows.Forms.CheckBox()
        Me.txt3string = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmddange = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdduoge = New System.Windows.Forms.ToolStripMenuItem()
        Me.chk2classes = New System.Windows.Forms.CheckedListBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdqiehuan = New System.Windows.Forms.Button()
        Me.cmd1examexport = New System.Windows.Forms.Button()
        Me.cmd1del = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.tab1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grp1xiugai.SuspendLayout()
        Me.grpkaoshiname.SuspendLayout()
        Me.grpzuoyebeizhu.SuspendLayout()
        Me.grpdaoru.SuspendLayout()
        Me.grpxinjian.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.datagridjunfen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupstring.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tab1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.ItemSize = New System.Drawing.Size(120, 17)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(727, 464)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabStop = False
        '
        'tab1
        '
        Me.tab1.Controls.Add(Me.GroupBox1)
        Me.tab1.Controls.Add(Me.grp1xiugai)
        Me.tab1.Controls.Add(Me.grpkaoshiname)
        Me.tab1.Location = New System.Drawing.Point(4, 21)
        Me.tab1.Name = "tab1"
        Me.tab1.Padding = New System.Windows.Forms.Padding(3)
        Me.tab1.Size = New System.Drawing.Size(719, 439)
        Me.tab1.TabIndex = 0
        Me.tab1.Text = "成绩输入"
        Me.tab1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmd1bijiao)
        Me.GroupBox1.Controls.Add(Me.cmd1daochu)
        Me.GroupBox1.Controls.Add(Me.com1banji)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 279)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(298, 47)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "进步或退步"
        '
        'cmd1bijiao
        '
        Me.cmd1bijiao.Location = New System.Drawing.Point(134, 16)
        Me.cmd1bijiao.Name = "cmd1bijiao"
        Me.cmd1bijiao.Size = New System.Drawing.Size(71, 23)
        Me.cmd1bijiao.TabIndex = 6
        Me.cmd1bijiao.TabStop = False
        Me.cmd1bijiao.Text = "进行比较"
        Me.cmd1bijiao.UseVisualStyleBackColor = True
        '
        'cmd1daochu
        '
        Me.cmd1daochu.Location = New System.Drawing.Point(211, 16)
        Me.cmd1daochu.Name = "cmd1daochu"
        Me.cmd1daochu.Size = New System.Drawing.Size(75, 23)
        Me.cmd1daochu.TabIndex = 14
        Me.cmd1daochu.TabStop = False
        Me.cmd1daochu.Text = "导出"
        Me.cmd1daochu.UseVisualStyleBackColor = True
        '
        'com1banji
        '
        Me.com1banji.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.com1banji.FormattingEnabled = True
        Me.com1banji.Location = New System.Drawing.Point(7, 18)
        Me.com1banji.Name = "com1banji"
        Me.com1banji.Size = New System.Drawing.Size(121, 20)
        Me.com1banji.TabIndex = 11
        '
        'grp1xiugai
        '
        Me.grp1xiugai.Controls.Add(Me.Label13)
        Me.grp1xiugai.Controls.Add(Me.cmd1rename)
        Me.grp1xiugai.Controls.Add(Me.cmd1delxuesheng)
        Me.grp1xiugai.Controls.Add(Me.txt1fenshu)
        Me.grp1xiugai.Controls.Add(Me.txt1shou)
        Me.grp1xiugai.Controls.Add(Me.list1xuesheng)
        Me.grp1xiugai.Controls.Add(Me.list1banji)
        Me.grp1xiugai.Controls.Add(Me.Label6)
        Me.grp1xiugai.Controls.Add(Me.Label5)
        Me.grp1xiugai.Controls.Add(Me.Label4)
        Me.grp1xiugai.Location = New System.Drawing.Point(483, 3)
        Me.grp1xiugai.Name = "grp1xiugai"
        Me.grp1xiugai.Size = New System.Drawing.Size(234, 431)
        Me.grp1xiugai.TabIndex = 5
        Me.grp1xiugai.TabStop = False
        Me.grp1xiugai.Text = "成绩修改"
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.Color.SaddleBrown
        Me.Label13.Location = New System.Drawing.Point(5, 231)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 40)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "当成绩修改后，请及时刷新排名"
        '
        'cmd1rename
        '
        Me.cmd1rename.Location = New System.Drawing.Point(18, 318)
        Me.cmd1rename.Name = "cmd1rename"
        Me.cmd1rename.Size = New System.Drawing.Size(75, 23)
        Me.cmd1rename.TabIndex = 9
        Me.cmd1rename.TabStop = False
        Me.cmd1rename.Text = "修改姓名"
        Me.cmd1rename.UseVisualStyleBackColor = True
        '
        'cmd1delxuesheng
        '
        Me.cmd1delxuesheng.ForeColor = System.Drawing.Color.Red
        Me.cmd1delxuesheng.Location = New System.Drawing.Point(18, 276)
        Me.cmd1delxuesheng.Name = "cmd1delxuesheng"
        Me.cmd1delxuesheng.Size = New System.Drawing.Size(75, 23)
        Me.cmd1delxuesheng.TabIndex = 6
        Me.cmd1delxuesheng.TabStop = False
        Me.cmd1delxuesheng.Text = "删除学生"
        Me.cmd1delxuesheng.UseVisualStyleBackColor = True
        '
        'txt1fenshu
        '
        Me.txt1fenshu.Enabled = False
        Me.txt1fenshu.Location = New System.Drawing.Point(59, 204)
        Me.txt1fenshu.Name = "txt1fenshu"
        Me.txt1fenshu.Size = New System.Drawing.Size(46, 21)
        Me.txt1fenshu.TabIndex = 6
        '
        'txt1shou
        '
        Me.txt1shou.Location = New System.Drawing.Point(7, 204)
        Me.txt1shou.Name = "txt1shou"
        Me.txt1shou.Size = New System.Drawing.Size(50, 21)
        Me.txt1shou.TabIndex = 5
        '
        'list1xuesheng
        '
        Me.list1xuesheng.FormattingEnabled = True
        Me.list1xuesheng.ItemHeight = 12
        Me.list1xuesheng.Location = New System.Drawing.Point(111, 36)
        Me.list1xuesheng.Name = "list1xuesheng"
        Me.list1xuesheng.Size = New System.Drawing.Size(115, 388)
        Me.list1xuesheng.TabIndex = 7
        Me.list1xuesheng.TabStop = False
        '
        'list1banji
        '
        Me.list1banji.FormattingEnabled = True
        Me.list1banji.ItemHeight = 12
        Me.list1banji.Location = New System.Drawing.Point(6, 36)
        Me.list1banji.Name = "list1banji"
        Me.list1banji.Size = New System.Drawing.Size(99, 160)
        Me.list1banji.TabIndex = 6
        Me.list1banji.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(173, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "成绩"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(109, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "学生姓名"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "班级选择"
        '
        'grpkaoshiname
        '
        Me.grpkaoshiname.Controls.Add(Me.cmd1del)
        Me.grpkaoshiname.Controls.Add(Me.cmd1examexport)
        Me.grpkaoshiname.Controls.Add(Me.Label1)
        Me.grpkaoshiname.Controls.Add(Me.cmdrename)
        Me.grpkaoshiname.Controls.Add(Me.grpzuoyebeizhu)
        Me.grpkaoshiname.Controls.Add(Me.cmd1freshpaiming)
        Me.grpkaoshiname.Controls.Add(Me.grpdaoru)
        Me.grpkaoshiname.Controls.Add(Me.grpxinjian)
        Me.grpkaoshiname.Controls.Add(Me.listkaoshiname)
        Me.grpkaoshiname.Location = New System.Drawing.Point(6, 3)
        Me.grpkaoshiname.Name = "grpkaoshiname"
        Me.grpkaoshiname.Size = New System.Drawing.Size(471, 270)
        Me.grpkaoshiname.TabIndex = 2
        Me.grpkaoshiname.TabStop = False
        Me.grpkaoshiname.Text = "新建或导入成绩表"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "成绩表"
        '
        'cmdrename
        '
        Me.cmdrename.Location = New System.Drawing.Point(7, 211)
        Me.cmdrename.Name = "cmdrename"
        Me.cmdrename.Size = New System.Drawing.Size(75, 23)
        Me.cmdrename.TabIndex = 10
        Me.cmdrename.TabStop = False
        Me.cmdrename.Text = "重命名"
        Me.cmdrename.UseVisualStyleBackColor = True
        '
        'grpzuoyebeizhu
        '
        Me.grpzuoyebeizhu.Controls.Add(Me.cmd1clear)
        Me.grpzuoyebeizhu.Controls.Add(Me.cmdzuoyebeizhusave)
        Me.grpzuoyebeizhu.Controls.Add(Me.txtbeizhu)
        Me.grpzuoyebeizhu.Location = New System.Drawing.Point(179, 8)
        Me.grpzuoyebeizhu.Name = "grpzuoyebeizhu"
        Me.grpzuoyebeizhu.Size = New System.Drawing.Size(286, 154)
        Me.grpzuoyebeizhu.TabIndex = 33
        Me.grpzuoyebeizhu.TabStop = False
        Me.grpzuoyebeizhu.Text = "成绩表备注"
        '
        'cmd1clear
        '
        Me.cmd1clear.Location = New System.Drawing.Point(77, 125)
        Me.cmd1clear.Name = "cmd1clear"
        Me.cmd1clear.Size = New System.Drawing.Size(42, 23)
        Me.cmd1clear.TabIndex = 33
        Me.cmd1clear.TabStop = False
        Me.cmd1clear.Text = "清空"
        Me.cmd1clear.UseVisualStyleBackColor = True
        '
        'cmdzuoyebeizhusave
        '
        Me.cmdzuoyebeizhusave.Location = New System.Drawing.Point(145, 125)
        Me.cmdzuoyebeizhusave.Name = "cmdzuoyebeizhusave"
        Me.cmdzuoyebeizhusave.Size = New System.Drawing.Size(42, 23)
        Me.cmdzuoyebeizhusave.TabIndex = 33
        Me.cmdzuoyebeizhusave.TabStop = False
        Me.cmdzuoyebeizhusave.Text = "保存"
        Me.cmdzuoyebeizhusave.UseVisualStyleBackColor = True
        '
        'txtbeizhu
        '
        Me.txtbeizhu.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtbeizhu.Location = New System.Drawing.Point(5, 16)
        Me.txtbeizhu.Multiline = True
        Me.txtbeizhu.Name = "txtbeizhu"
        Me.txtbeizhu.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtbeizhu.Size = New System.Drawing.Size(275, 103)
        Me.txtbeizhu.TabIndex = 31
        Me.txtbeizhu.TabStop = False
        Me.txtbeizhu.Text = "你好"
        '
        'cmd1freshpaiming
        '
        Me.cmd1freshpaiming.Location = New System.Drawing.Point(96, 211)
        Me.cmd1freshpaiming.Name = "cmd1freshpaiming"
        Me.cmd1freshpaiming.Size = New System.Drawing.Size(75, 23)
        Me.cmd1freshpaiming.TabIndex = 6
        Me.cmd1freshpaiming.TabStop = False
        Me.cmd1freshpaiming.Text = "更新排名"
        Me.cmd1freshpaiming.UseVisualStyleBackColor = True
        '
        'grpdaoru
        '
        Me.grpdaoru.Controls.Add(Me.cmd1daoru)
        Me.grpdaoru.Controls.Add(Me.txt1daoru)
        Me.grpdaoru.Controls.Add(Me.Label3)
        Me.grpdaoru.Location = New System.Drawing.Point(324, 168)
        Me.grpdaoru.Name = "grpdaoru"
        Me.grpdaoru.Size = New System.Drawing.Size(144, 95)
        Me.grpdaoru.TabIndex = 0
        Me.grpdaoru.TabStop = False
        Me.grpdaoru.Text = "导入"
        '
        'cmd1daoru
        '
        Me.cmd1daoru.Location = New System.Drawing.Point(46, 63)
        Me.cmd1daoru.Name = "cmd1daoru"
        Me.cmd1daoru.Size = New System.Drawing.Size(53, 23)
        Me.cmd1daoru.TabIndex = 4
        Me.cmd1daoru.Text = "导入"
        Me.cmd1daoru.UseVisualStyleBackColor = True
        '
        'txt1daoru
        '
        Me.txt1daoru.Location = New System.Drawing.Point(5, 32)
        Me.txt1daoru.Name = "txt1daoru"
        Me.txt1daoru.Size = New System.Drawing.Size(135, 21)
        Me.txt1daoru.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "请输入成绩表名称"
        '
        'grpxinjian
        '
        Me.grpxinjian.Controls.Add(Me.cmd1xinjian)
        Me.grpxinjian.Controls.Add(Me.txt1xinjian)
        Me.grpxinjian.Controls.Add(Me.Label2)
        Me.grpxinjian.Location = New System.Drawing.Point(179, 168)
        Me.grpxinjian.Name = "grpxinjian"
        Me.grpxinjian.Size = New System.Drawing.Size(144, 95)
        Me.grpxinjian.TabIndex = 0
        Me.grpxinjian.TabStop = False
        Me.grpxinjian.Text = "新建"
        '
        'cmd1xinjian
        '
        Me.cmd1xinjian.Location = New System.Drawing.Point(46, 63)
        Me.cmd1xinjian.Name = "cmd1xinjian"
        Me.cmd1xinjian.Size = New System.Drawing.Size(54, 23)
        Me.cmd1xinjian.TabIndex = 2
        Me.cmd1xinjian.Text = "新建"
        Me.cmd1xinjian.UseVisualStyleBackColor = True
        '
        'txt1xinjian
        '
        Me.txt1xinjian.Location = New System.Drawing.Point(4, 32)
        Me.txt1xinjian.Name = "txt1xinjian"
        Me.txt1xinjian.Size = New System.Drawing.Size(135, 21)
        Me.txt1xinjian.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "请输入成绩表名称"
        '
        'listkaoshiname
        '
        Me.listkaoshiname.FormattingEnabled = True
        Me.listkaoshiname.HorizontalScrollbar = True
        Me.listkaoshiname.ItemHeight = 12
        Me.listkaoshiname.Location = New System.Drawing.Point(6, 33)
        Me.listkaoshiname.Name = "listkaoshiname"
        Me.listkaoshiname.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.listkaoshiname.Size = New System.Drawing.Size(172, 172)
        Me.listkaoshiname.TabIndex = 0
        Me.listkaoshiname.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.datagridjunfen)
        Me.TabPage2.Controls.Add(Me.cmd2chapaiming)
        Me.TabPage2.Controls.Add(Me.cmd2banpaiming)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.groupstring)
        Me.TabPage2.Controls.Add(Me.DataGridView1)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(719, 439)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "成绩查询"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'datagridjunfen
        '
        Me.datagridjunfen.AllowUserToAddRows = False
        Me.datagridjunfen.AllowUserToDeleteRows = False
        Me.datagridjunfen.AllowUserToResizeRows = False
        Me.datagridjunfen.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.datagridjunfen.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.datagridjunfen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.datagridjunfen.DefaultCellStyle = DataGridViewCellStyle2
        Me.datagridjunfen.Location = New System.Drawing.Point(2, 52)
        Me.datagridjunfen.Name = "datagridjunfen"
        Me.datagridjunfen.ReadOnly = True
        Me.datagridjunfen.RowHeadersVisible = False
        Me.datagridjunfen.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.datagridjunfen.RowTemplate.Height = 23
        Me.datagridjunfen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.datagridjunfen.Size = New System.Drawing.Size(153, 378)
        Me.datagridjunfen.TabIndex = 56
        Me.datagridjunfen.TabStop = False
        '
        'cmd2chapaiming
        '
        Me.cmd2chapaiming.ForeColor = System.Drawing.Color.DeepPink
        Me.cmd2chapaiming.Location = New System.Drawing.Point(673, 3)
        Me.cmd2chapaiming.Name = "cmd2chapaiming"
        Me.cmd2chapaiming.Size = New System.Drawing.Size(24, 23)
        Me.cmd2chapaiming.TabIndex = 55
        Me.cmd2chapaiming.TabStop = False
        Me.cmd2chapaiming.Text = "显"
        Me.cmd2chapaiming.UseVisualStyleBackColor = True
        '
        'cmd2banpaiming
        '
        Me.cmd2banpaiming.ForeColor = System.Drawing.Color.DeepPink
        Me.cmd2banpaiming.Location = New System.Drawing.Point(574, 3)
        Me.cmd2banpaiming.Name = "cmd2banpaiming"
        Me.cmd2banpaiming.Size = New System.Drawing.Size(24, 23)
        Me.cmd2banpaiming.TabIndex = 55
        Me.cmd2banpaiming.TabStop = False
        Me.cmd2banpaiming.Text = "显"
        Me.cmd2banpaiming.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(618, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(53, 12)
        Me.Label15.TabIndex = 54
        Me.Label15.Text = "查询排名"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(522, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 12)
        Me.Label14.TabIndex = 54
        Me.Label14.Text = "班级排名"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(425, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 12)
        Me.Label9.TabIndex = 53
        Me.Label9.Text = "Label9"
        '
        'groupstring
        '
        Me.groupstring.Controls.Add(Me.cmd2daochu)
        Me.groupstring.Controls.Add(Me.cmdselectnone)
        Me.groupstring.Controls.Add(Me.Label12)
        Me.groupstring.Controls.Add(Me.cmd2chaxun)
        Me.groupstring.Controls.Add(Me.txt3taoshu)
        Me.groupstring.Controls.Add(Me.chk3string)
        Me.groupstring.Controls.Add(Me.com3shengjiang)
        Me.groupstring.Controls.Add(Me.txt3saixuan)
        Me.groupstring.Controls.Add(Me.com3yunsuan)
        Me.groupstring.Controls.Add(Me.com3like)
        Me.groupstring.Controls.Add(Me.Label8)
        Me.groupstring.Controls.Add(Me.Label17)
        Me.groupstring.Controls.Add(Me.Label18)
        Me.groupstring.Controls.Add(Me.com3string)
        Me.groupstring.Controls.Add(Me.chk3top)
        Me.groupstring.Controls.Add(Me.txt3string)
        Me.groupstring.Controls.Add(Me.chk2classes)
        Me.groupstring.Location = New System.Drawing.Point(177, 5)
        Me.groupstring.Name = "groupstring"
        Me.groupstring.Size = New System.Drawing.Size(243, 428)
        Me.groupstring.TabIndex = 51
        Me.groupstring.TabStop = False
        Me.groupstring.Text = "查询选项"
        '
        'cmd2daochu
        '
        Me.cmd2daochu.Location = New System.Drawing.Point(5, 228)
        Me.cmd2daochu.Name = "cmd2daochu"
        Me.cmd2daochu.Size = New System.Drawing.Size(75, 23)
        Me.cmd2daochu.TabIndex = 57
        Me.cmd2daochu.Text = "导出"
        Me.cmd2daochu.UseVisualStyleBackColor = True
        '
        'cmdselectnone
        '
        Me.cmdselectnone.Location = New System.Drawing.Point(5, 143)
        Me.cmdselectnone.Name = "cmdselectnone"
        Me.cmdselectnone.Size = New System.Drawing.Size(75, 23)
        Me.cmdselectnone.TabIndex = 56
        Me.cmdselectnone.TabStop = False
        Me.cmdselectnone.Text = "全不选"
        Me.cmdselectnone.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AllowDrop = True
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Location = New System.Drawing.Point(1, 124)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(83, 16)
        Me.Label12.TabIndex = 42
        Me.Label12.Text = "★不选即全选"
        '
        'cmd2chaxun
        '
        Me.cmd2chaxun.Location = New System.Drawing.Point(5, 199)
        Me.cmd2chaxun.Name = "cmd2chaxun"
        Me.cmd2chaxun.Size = New System.Drawing.Size(75, 23)
        Me.cmd2chaxun.TabIndex = 16
        Me.cmd2chaxun.Text = "查询"
        Me.cmd2chaxun.UseVisualStyleBackColor = True
        '
        'txt3taoshu
        '
        Me.txt3taoshu.Location = New System.Drawing.Point(114, 66)
        Me.txt3taoshu.Name = "txt3taoshu"
        Me.txt3taoshu.Size = New System.Drawing.Size(41, 21)
        Me.txt3taoshu.TabIndex = 15
        '
        'chk3string
        '
        Me.chk3string.AutoSize = True
        Me.chk3string.Location = New System.Drawing.Point(5, 104)
        Me.chk3string.Name = "chk3string"
        Me.chk3string.Size = New System.Drawing.Size(15, 14)
        Me.chk3string.TabIndex = 9
        Me.chk3string.UseVisualStyleBackColor = True
        '
        'com3shengjiang
        '
        Me.com3shengjiang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.com3shengjiang.FormattingEnabled = True
        Me.com3shengjiang.Items.AddRange(New Object() {"降序", "升序"})
        Me.com3shengjiang.Location = New System.Drawing.Point(24, 66)
        Me.com3shengjiang.Name = "com3shengjiang"
        Me.com3shengjiang.Size = New System.Drawing.Size(50, 20)
        Me.com3shengjiang.TabIndex = 14
        '
        'txt3saixuan
        '
        Me.txt3saixuan.Location = New System.Drawing.Point(123, 21)
        Me.txt3saixuan.Name = "txt3saixuan"
        Me.txt3saixuan.Size = New System.Drawing.Size(100, 21)
        Me.txt3saixuan.TabIndex = 8
        Me.txt3saixuan.Text = "0"
        '
        'com3yunsuan
        '
        Me.com3yunsuan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.com3yunsuan.FormattingEnabled = True
        Me.com3yunsuan.Items.AddRange(New Object() {">=", "<=", "Between", ">", "<", "=", "<>"})
        Me.com3yunsuan.Location = New System.Drawing.Point(43, 22)
        Me.com3yunsuan.Name = "com3yunsuan"
        Me.com3yunsuan.Size = New System.Drawing.Size(74, 20)
        Me.com3yunsuan.TabIndex = 7
        '
        'com3like
        '
        Me.com3like.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.com3like.FormattingEnabled = True
        Me.com3like.Items.AddRange(New Object() {"=", "Like", "Not Like"})
        Me.com3like.Location = New System.Drawing.Point(85, 101)
        Me.com3like.Name = "com3like"
        Me.com3like.Size = New System.Drawing.Size(52, 20)
        Me.com3like.TabIndex = 11
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "分数"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(158, 69)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(41, 12)
        Me.Label17.TabIndex = 40
        Me.Label17.Text = "条记录"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(74, 69)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(41, 12)
        Me.Label18.TabIndex = 40
        Me.Label18.Text = "显示前"
        '
        'com3string
        '
        Me.com3string.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.com3string.FormattingEnabled = True
        Me.com3string.Items.AddRange(New Object() {"班级", "姓名"})
        Me.com3string.Location = New System.Drawing.Point(21, 101)
        Me.com3string.Name = "com3string"
        Me.com3string.Size = New System.Drawing.Size(52, 20)
        Me.com3string.TabIndex = 10
        '
        'chk3top
        '
        Me.chk3top.AutoSize = True
        Me.chk3top.Location = New System.Drawing.Point(6, 69)
        Me.chk3top.Name = "chk3top"
        Me.chk3top.Size = New System.Drawing.Size(15, 14)
        Me.chk3top.TabIndex = 13
        Me.chk3top.UseVisualStyleBackColor = True
        '
        'txt3string
        '
        Me.txt3string.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txt3string.Location = New System.Drawing.Point(143, 101)
        Me.txt3string.Name = "txt3string"
        Me.txt3string.Size = New System.Drawing.Size(93, 21)
        Me.txt3string.TabIndex = 12
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmddange, Me.cmdduoge})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(173, 48)
        '
        'cmddange
        '
        Me.cmddange.Name = "cmddange"
        Me.cmddange.Size = New System.Drawing.Size(172, 22)
        Me.cmddange.Text = "单个字符通配符""_"""
        '
        'cmdduoge
        '
        Me.cmdduoge.Name = "cmdduoge"
        Me.cmdduoge.Size = New System.Drawing.Size(172, 22)
        Me.cmdduoge.Text = "单个字符通配符""%"""
        '
        'chk2classes
        '
        Me.chk2classes.CheckOnClick = True
        Me.chk2classes.FormattingEnabled = True
        Me.chk2classes.Location = New System.Drawing.Point(85, 101)
        Me.chk2classes.Name = "chk2classes"
        Me.chk2classes.Size = New System.Drawing.Size(151, 324)
        Me.chk2classes.TabIndex = 41
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView1.Location = New System.Drawing.Point(426, 29)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidth = 25
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridView1.RowTemplate.Height = 23
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(290, 404)
        Me.DataGridView1.TabIndex = 2
        Me.DataGridView1.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(2, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 12)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "考试名称"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 37)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 12)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "班级和均分"
        '
        'cmdqiehuan
        '
        Me.cmdqiehuan.Location = New System.Drawing.Point(301, 470)
        Me.cmdqiehuan.Name = "cmdqiehuan"
        Me.cmdqiehuan.Size = New System.Drawing.Size(121, 23)
        Me.cmdqiehuan.TabIndex = 1
        Me.cmdqiehuan.TabStop = False
        Me.cmdqiehuan.Text = "返回主界面"
        Me.cmdqiehuan.UseVisualStyleBackColor = True
        '
        'cmd1examexport
        '
        Me.cmd1examexport.Location = New System.Drawing.Point(96, 240)
        Me.cmd1examexport.Name = "cmd1examexport"
        Me.cmd1examexport.Size = New System.Drawing.Size(75, 23)
        Me.cmd1examexport.TabIndex = 35
        Me.cmd1examexport.TabStop = False
        Me.cmd1examexport.Text = "导出"
        Me.cmd1examexport.UseVisualStyleBackColor = True
        '
        'cmd1del
        '
        Me.cmd1del.ForeColor = System.Drawing.Color.Red
        Me.cmd1del.Location = New System.Drawing.Point(7, 240)
        Me.cmd1del.Name = "cmd1del"
        Me.cmd1del.Size = New System.Drawing.Size(75, 23)
        Me.cmd1del.TabIndex = 73
        Me.cmd1del.TabStop = False
        Me.cmd1del.Text = "删除"
        Me.cmd1del.UseVisualStyleBackColor = True
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(729, 503)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdqiehuan)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "考试成绩处理"
        Me.TabControl1.ResumeLayout(False)
        Me.tab1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.grp1xiugai.ResumeLayout(False)
        Me.grp1xiugai.PerformLayout()
        Me.grpkaoshiname.ResumeLayout(False)
        Me.grpkaoshiname.PerformLayout()
        Me.grpzuoyebeizhu.ResumeLayout(False)
        Me.grpzuoyebeizhu.PerformLayout()
        Me.grpdaoru.ResumeLayout(False)
        Me.grpdaoru.PerformLayout()
        Me.grpxinjian.ResumeLayout(False)
        Me.grpxinjian.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.datagridjunfen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupstring.ResumeLayout(False)
        Me.groupstring.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
