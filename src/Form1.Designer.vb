Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.grp1about3 = New System.Windows.Forms.GroupBox()
        Me.cmd1zhishitotall = New System.Windows.Forms.Button()
        Me.grp1about1 = New System.Windows.Forms.GroupBox()
        Me.cmd1zuoyedaochu = New System.Windows.Forms.Button()
        Me.rdb1shoolworkstudent = New System.Windows.Forms.RadioButton()
        Me.rdb1schoolworkrecord = New System.Windows.Forms.RadioButton()
        Me.grp1about2 = New System.Windows.Forms.GroupBox()
        Me.cmd1query1 = New System.Windows.Forms.Button()
        Me.rdb1inzhishidian = New System.Windows.Forms.RadioButton()
        Me.rdb1instudent = New System.Windows.Forms.RadioButton()
        Me.grpzuoyeming = New System.Windows.Forms.GroupBox()
        Me.cmd1export1 = New System.Windows.Forms.Button()
        Me.rdb1Excelfile = New System.Windows.Forms.RadioButton()
        Me.rdb1txtfile = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblquery = New System.Windows.Forms.Label()
        Me.txtquery = New System.Windows.Forms.TextBox()
        Me.cmdquery = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.list1list = New System.Windows.Forms.ListBox()
        Me.com1addlist = New System.Windows.Forms.ComboBox()
        Me.cmd1alter = New System.Windows.Forms.Button()
        Me.txt1list = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.insertintodate = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmd1add = New System.Windows.Forms.Button()
        Me.grpzuoyebeizhu = New System.Windows.Forms.GroupBox()
        Me.cmd1clear = New System.Windows.Forms.Button()
        Me.cmdzuoyebeizhusave = New System.Windows.Forms.Button()
        Me.txtzuoyebeizhu = New System.Windows.Forms.TextBox()
        Me.grpzhishirudang = New System.Windows.Forms.GroupBox()
        Me.opt1yes = New System.Windows.Forms.RadioButton()
        Me.optno = New System.Windows.Forms.RadioButton()
        Me.chk1zhishilist = New System.Windows.Forms.CheckedListBox()
        Me.txt1zhishi = New System.Windows.Forms.TextBox()
        Me.cmd1rudang = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpdancizuoye = New System.Windows.Forms.GroupBox()
        Me.lbldanciyes = New System.Windows.Forms.Label()
        Me.lbldancino = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.listdanciyes = New System.Windows.Forms.ListBox()
        Me.listdancino = New System.Windows.Forms.ListBox()
        Me.list2danci = New System.Windows.Forms.ListBox()
        Me.grplishizongji = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lbllishisum = New System.Windows.Forms.Label()
        Me.listnozuoye = New System.Windows.Forms.ListBox()
        Me.lstlishcount = New System.Windows.Forms.ListBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.list2kaoshifenshu = New System.Windows.Forms.ListBox()
        Me.list2kaoshichengji = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grpbeizhu = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.list2beizhu = New System.Windows.Forms.ListBox()
        Me.cmdbeizhu = New System.Windows.Forms.Button()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.cmd2beizhuchaxun = New System.Windows.Forms.Button()
        Me.txt2beizhu = New System.Windows.Forms.TextBox()
        Me.cmdjia = New System.Windows.Forms.Button()
        Me.comgongneng = New System.Windows.Forms.ComboBox()
        Me.listbanji = New System.Windows.Forms.ListBox()
        Me.listxuesheng = New System.Windows.Forms.ListBox()
        Me.txtshou = New System.Windows.Forms.TextBox()
        Me.grpsuijichaxun = New System.Windows.Forms.GroupBox()
        Me.cmdsuijichaxun = New System.Windows.Forms.Button()
        Me.txt2suijichaxun = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lstsuijichaxun = New System.Windows.Forms.ListBox()
        Me.grpzuoyekaoshi = New System.Windows.Forms.GroupBox()
        Me.cmd2allwancheng = New System.Windows.Forms.Button()
        Me.cmd2redo = New System.Windows.Forms.Button()
        Me.grpweichuli = New System.Windows.Forms.GroupBox()
        Me.listweichuli = New System.Windows.Forms.ListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdjian2 = New System.Windows.Forms.Button()
        Me.grplishi = New System.Windows.Forms.GroupBox()
        Me.listlishi = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdjian = New System.Windows.Forms.Button()
        Me.grpselect = New System.Windows.Forms.GroupBox()
        Me.cmdreselect = New System.Windows.Forms.Button()
        Me.txtname = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.grp2dangqian = New System.Windows.Forms.GroupBox()
        Me.txt2zhishishou = New System.Windows.Forms.TextBox()
        Me.cmd2alterzhishi = New System.Windows.Forms.Button()
        Me.chk2listdangqian = New System.Windows.Forms.CheckedListBox()
        Me.grp2lishi = New System.Windows.Forms.GroupBox()
        Me.list2zhishicount = New System.Windows.Forms.ListBox()
        Me.list2zhishiname = New System.Windows.Forms.ListBox()
        Me.grpzuoyechuli = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdjiaozuoye = New System.Windows.Forms.Button()
        Me.listjiaozuoye = New System.Windows.Forms.ListBox()
        Me.cmdjian1 = New System.Windows.Forms.Button()
        Me.grpoption = New System.Windows.Forms.GroupBox()
        Me.optweijiao = New System.Windows.Forms.RadioButton()
        Me.optyijiao = New System.Windows.Forms.RadioButton()
        Me.grptanhua = New System.Windows.Forms.GroupBox()
        Me.cmdsuijialter = New System.Windows.Forms.Button()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmd1qiehuan = New System.Windows.Forms.Button()
        Me.cmdgoact = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.grp1about3.SuspendLayout()
        Me.grp1about1.SuspendLayout()
        Me.grp1about2.SuspendLayout()
        Me.grpzuoyeming.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.grpzuoyebeizhu.SuspendLayout()
        Me.grpzhishirudang.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.grpdancizuoye.SuspendLayout()
        Me.grplishizongji.SuspendLayout()
        Me.grpbeizhu.SuspendLayout()
        Me.grpsuijichaxun.SuspendLayout()
        Me.grpzuoyekaoshi.SuspendLayout()
        Me.grpweichuli.SuspendLayout()
        Me.grplishi.SuspendLayout()
        Me.grpselect.SuspendLayout()
        Me.grp2dangqian.SuspendLayout()
        Me.grp2lishi.SuspendLayout()
        Me.grpzuoyechuli.SuspendLayout()
        Me.grpoption.SuspendLayout()
        Me.grptanhua.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.ItemSize = New System.Drawing.Size(110, 17)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1030, 514)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grp1about3)
        Me.TabPage1.Controls.Add(Me.grp1about1)
        Me.TabPage1.Controls.Add(Me.grp1about2)
        Me.TabPage1.Controls.Add(Me.grpzuoyeming)
        Me.TabPage1.Controls.Add(Me.grpzuoyebeizhu)
        Me.TabPage1.Controls.Add(Me.grpzhishirudang)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1022, 489)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "准备工作"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'grp1about3
        '
        Me.grp1about3.Controls.Add(Me.cmd1zhishitotall)
        Me.grp1about3.Location = New System.Drawing.Point(504, 334)
        Me.grp1about3.Name = "grp1about3"
        Me.grp1about3.Size = New System.Drawing.Size(200, 83)
        Me.grp1about3.TabIndex = 2
        Me.grp1about3.TabStop = False
        Me.grp1about3.Text = "知识点列表的相关操作"
        '
        'cmd1zhishitotall
        '
        Me.cmd1zhishitotall.Location = New System.Drawing.Point(32, 30)
        Me.cmd1zhishitotall.Name = "cmd1zhishitotall"
        Me.cmd1zhishitotall.Size = New System.Drawing.Size(136, 23)
        Me.cmd1zhishitotall.TabIndex = 2
        Me.cmd1zhishitotall.Text = "查看知识点错误总计"
        Me.cmd1zhishitotall.UseVisualStyleBackColor = True
        '
        'grp1about1
        '
        Me.grp1about1.Controls.Add(Me.cmd1zuoyedaochu)
        Me.grp1about1.Controls.Add(Me.rdb1shoolworkstudent)
        Me.grp1about1.Controls.Add(Me.rdb1schoolworkrecord)
        Me.grp1about1.Location = New System.Drawing.Point(504, 6)
        Me.grp1about1.Name = "grp1about1"
        Me.grp1about1.Size = New System.Drawing.Size(200, 83)
        Me.grp1about1.TabIndex = 2
        Me.grp1about1.TabStop = False
        Me.grp1about1.Text = "作业名称列表的相关操作"
        '
        'cmd1zuoyedaochu
        '
        Me.cmd1zuoyedaochu.Location = New System.Drawing.Point(131, 34)
        Me.cmd1zuoyedaochu.Name = "cmd1zuoyedaochu"
        Me.cmd1zuoyedaochu.Size = New System.Drawing.Size(57, 23)
        Me.cmd1zuoyedaochu.TabIndex = 2
        Me.cmd1zuoyedaochu.TabStop = False
        Me.cmd1zuoyedaochu.Text = "查看"
        Me.cmd1zuoyedaochu.UseVisualStyleBackColor = True
        '
        'rdb1shoolworkstudent
        '
        Me.rdb1shoolworkstudent.AutoSize = True
        Me.rdb1shoolworkstudent.Location = New System.Drawing.Point(6, 53)
        Me.rdb1shoolworkstudent.Name = "rdb1shoolworkstudent"
        Me.rdb1shoolworkstudent.Size = New System.Drawing.Size(119, 16)
        Me.rdb1shoolworkstudent.TabIndex = 0
        Me.rdb1shoolworkstudent.Text = "学生作业交送统计"
        Me.rdb1shoolworkstudent.UseVisualStyleBackColor = True
        '
        'rdb1schoolworkrecord
        '
        Me.rdb1schoolworkrecord.AutoSize = True
        Me.rdb1schoolworkrecord.Checked = True
        Me.rdb1schoolworkrecord.Location = New System.Drawing.Point(6, 20)
        Me.rdb1schoolworkrecord.Name = "rdb1schoolworkrecord"
        Me.rdb1schoolworkrecord.Size = New System.Drawing.Size(95, 16)
        Me.rdb1schoolworkrecord.TabIndex = 0
        Me.rdb1schoolworkrecord.TabStop = True
        Me.rdb1schoolworkrecord.Text = "作业批改记录"
        Me.rdb1schoolworkrecord.UseVisualStyleBackColor = True
        '
        'grp1about2
        '
        Me.grp1about2.Controls.Add(Me.cmd1query1)
        Me.grp1about2.Controls.Add(Me.rdb1inzhishidian)
        Me.grp1about2.Controls.Add(Me.rdb1instudent)
        Me.grp1about2.Location = New System.Drawing.Point(504, 170)
        Me.grp1about2.Name = "grp1about2"
        Me.grp1about2.Size = New System.Drawing.Size(200, 83)
        Me.grp1about2.TabIndex = 33
        Me.grp1about2.TabStop = False
        Me.grp1about2.Text = "测试名称列表的相关操作"
        '
        'cmd1query1
        '
        Me.cmd1query1.Location = New System.Drawing.Point(131, 31)
        Me.cmd1query1.Name = "cmd1query1"
        Me.cmd1query1.Size = New System.Drawing.Size(57, 23)
        Me.cmd1query1.TabIndex = 1
        Me.cmd1query1.TabStop = False
        Me.cmd1query1.Text = "查看"
        Me.cmd1query1.UseVisualStyleBackColor = True
        '
        'rdb1inzhishidian
        '
        Me.rdb1inzhishidian.AutoSize = True
        Me.rdb1inzhishidian.Checked = True
        Me.rdb1inzhishidian.Location = New System.Drawing.Point(6, 21)
        Me.rdb1inzhishidian.Name = "rdb1inzhishidian"
        Me.rdb1inzhishidian.Size = New System.Drawing.Size(107, 16)
        Me.rdb1inzhishidian.TabIndex = 0
        Me.rdb1inzhishidian.TabStop = True
        Me.rdb1inzhishidian.Text = "知识点错误统计"
        Me.rdb1inzhishidian.UseVisualStyleBackColor = True
        '
        'rdb1instudent
        '
        Me.rdb1instudent.AutoSize = True
        Me.rdb1instudent.Location = New System.Drawing.Point(6, 51)
        Me.rdb1instudent.Name = "rdb1instudent"
        Me.rdb1instudent.Size = New System.Drawing.Size(131, 16)
        Me.rdb1instudent.TabIndex = 0
        Me.rdb1instudent.Text = "学生知识点错误明细"
        Me.rdb1instudent.UseVisualStyleBackColor = True
        '
        'grpzuoyeming
        '
        Me.grpzuoyeming.Controls.Add(Me.cmdgoact)
        Me.grpzuoyeming.Controls.Add(Me.cmd1export1)
        Me.grpzuoyeming.Controls.Add(Me.rdb1Excelfile)
        Me.grpzuoyeming.Controls.Add(Me.rdb1txtfile)
        Me.grpzuoyeming.Controls.Add(Me.GroupBox1)
        Me.grpzuoyeming.Controls.Add(Me.Label12)
        Me.grpzuoyeming.Controls.Add(Me.list1list)
        Me.grpzuoyeming.Controls.Add(Me.com1addlist)
        Me.grpzuoyeming.Controls.Add(Me.cmd1alter)
        Me.grpzuoyeming.Controls.Add(Me.txt1list)
        Me.grpzuoyeming.Controls.Add(Me.cmd1add)
        Me.grpzuoyeming.Location = New System.Drawing.Point(233, 3)
        Me.grpzuoyeming.Name = "grpzuoyeming"
        Me.grpzuoyeming.Size = New System.Drawing.Size(234, 477)
        Me.grpzuoyeming.TabIndex = 1
        Me.grpzuoyeming.TabStop = False
        '
        'cmd1export1
        '
        Me.cmd1export1.Location = New System.Drawing.Point(120, 432)
        Me.cmd1export1.Name = "cmd1export1"
        Me.cmd1export1.Size = New System.Drawing.Size(75, 23)
        Me.cmd1export1.TabIndex = 33
        Me.cmd1export1.TabStop = False
        Me.cmd1export1.Text = "导出选中项"
        Me.cmd1export1.UseVisualStyleBackColor = True
        '
        'rdb1Excelfile
        '
        Me.rdb1Excelfile.AutoSize = True
        Me.rdb1Excelfile.Location = New System.Drawing.Point(29, 448)
        Me.rdb1Excelfile.Name = "rdb1Excelfile"
        Me.rdb1Excelfile.Size = New System.Drawing.Size(77, 16)
        Me.rdb1Excelfile.TabIndex = 32
        Me.rdb1Excelfile.Text = "Excel文件"
        Me.rdb1Excelfile.UseVisualStyleBackColor = True
        '
        'rdb1txtfile
        '
        Me.rdb1txtfile.AutoSize = True
        Me.rdb1txtfile.Checked = True
        Me.rdb1txtfile.Location = New System.Drawing.Point(29, 426)
        Me.rdb1txtfile.Name = "rdb1txtfile"
        Me.rdb1txtfile.Size = New System.Drawing.Size(65, 16)
        Me.rdb1txtfile.TabIndex = 31
        Me.rdb1txtfile.TabStop = True
        Me.rdb1txtfile.Text = "TXT文件"
        Me.rdb1txtfile.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblquery)
        Me.GroupBox1.Controls.Add(Me.txtquery)
        Me.GroupBox1.Controls.Add(Me.cmdquery)
        Me.GroupBox1.Location = New System.Drawing.Point(29, 350)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(179, 61)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "列表内容关键字查询"
        '
        'lblquery
        '
        Me.lblquery.AutoSize = True
        Me.lblquery.Location = New System.Drawing.Point(6, 42)
        Me.lblquery.Name = "lblquery"
        Me.lblquery.Size = New System.Drawing.Size(53, 12)
        Me.lblquery.TabIndex = 2
        Me.lblquery.Text = "查询结果"
        '
        'txtquery
        '
        Me.txtquery.Location = New System.Drawing.Point(6, 19)
        Me.txtquery.Name = "txtquery"
        Me.txtquery.Size = New System.Drawing.Size(134, 21)
        Me.txtquery.TabIndex = 1
        Me.txtquery.TabStop = False
        '
        'cmdquery
        '
        Me.cmdquery.Image = CType(resources.GetObject("cmdquery.Image"), System.Drawing.Image)
        Me.cmdquery.Location = New System.Drawing.Point(146, 18)
        Me.cmdquery.Name = "cmdquery"
        Me.cmdquery.Size = New System.Drawing.Size(27, 23)
        Me.cmdquery.TabIndex = 0
        Me.cmdquery.TabStop = False
        Me.cmdquery.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 39)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 12)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Label12"
        '
        'list1list
        '
        Me.list1list.FormattingEnabled = True
        Me.list1list.HorizontalScrollbar = True
        Me.list1list.ItemHeight = 12
        Me.list1list.Location = New System.Drawing.Point(6, 53)
        Me.list1list.Name = "list1list"
        Me.list1list.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.list1list.Size = New System.Drawing.Size(222, 244)
        Me.list1list.TabIndex = 1
        Me.list1list.TabStop = False
        '
        'com1addlist
        '
        Me.com1addlist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.com1addlist.FormattingEnabled = True
        Me.com1addlist.Items.AddRange(New Object() {"作业名称列表", "测试名称列表", "知识点列表"})
        Me.com1addlist.Location = New System.Drawing.Point(6, 12)
        Me.com1addlist.Name = "com1addlist"
        Me.com1addlist.Size = New System.Drawing.Size(148, 20)
        Me.com1addlist.TabIndex = 0
        Me.com1addlist.TabStop = False
        '
        'cmd1alter
        '
        Me.cmd1alter.Location = New System.Drawing.Point(133, 322)
        Me.cmd1alter.Name = "cmd1alter"
        Me.cmd1alter.Size = New System.Drawing.Size(75, 23)
        Me.cmd1alter.TabIndex = 3
        Me.cmd1alter.TabStop = False
        Me.cmd1alter.Text = "修改"
        Me.cmd1alter.UseVisualStyleBackColor = True
        '
        'txt1list
        '
        Me.txt1list.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txt1list.Location = New System.Drawing.Point(6, 297)
        Me.txt1list.Multiline = True
        Me.txt1list.Name = "txt1list"
        Me.txt1list.Size = New System.Drawing.Size(222, 21)
        Me.txt1list.TabIndex = 1
        Me.txt1list.TabStop = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.insertintodate})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(143, 26)
        '
        'insertintodate
        '
        Me.insertintodate.Name = "insertintodate"
        Me.insertintodate.Size = New System.Drawing.Size(142, 22)
        Me.insertintodate.Text = "插入当前日期"
        '
        'cmd1add
        '
        Me.cmd1add.Location = New System.Drawing.Point(29, 322)
        Me.cmd1add.Name = "cmd1add"
        Me.cmd1add.Size = New System.Drawing.Size(75, 23)
        Me.cmd1add.TabIndex = 2
        Me.cmd1add.TabStop = False
        Me.cmd1add.Text = "添加"
        Me.cmd1add.UseVisualStyleBackColor = True
        '
        'grpzuoyebeizhu
        '
        Me.grpzuoyebeizhu.Controls.Add(Me.cmd1clear)
        Me.grpzuoyebeizhu.Controls.Add(Me.cmdzuoyebeizhusave)
        Me.grpzuoyebeizhu.Controls.Add(Me.txtzuoyebeizhu)
        Me.grpzuoyebeizhu.Location = New System.Drawing.Point(3, 3)
        Me.grpzuoyebeizhu.Name = "grpzuoyebeizhu"
        Me.grpzuoyebeizhu.Size = New System.Drawing.Size(224, 159)
        Me.grpzuoyebeizhu.TabIndex = 32
        Me.grpzuoyebeizhu.TabStop = False
        Me.grpzuoyebeizhu.Text = "备注"
        '
        'cmd1clear
        '
        Me.cmd1clear.Location = New System.Drawing.Point(56, 133)
        Me.cmd1clear.Name = "cmd1clear"
        Me.cmd1clear.Size = New System.Drawing.Size(42, 23)
        Me.cmd1clear.TabIndex = 33
        Me.cmd1clear.TabStop = False
        Me.cmd1clear.Text = "清空"
        Me.cmd1clear.UseVisualStyleBackColor = True
        '
        'cmdzuoyebeizhusave
        '
        Me.cmdzuoyebeizhusave.Location = New System.Drawing.Point(120, 133)
        Me.cmdzuoyebeizhusave.Name = "cmdzuoyebeizhusave"
        Me.cmdzuoyebeizhusave.Size = New System.Drawing.Size(42, 23)
        Me.cmdzuoyebeizhusave.TabIndex = 33
        Me.cmdzuoyebeizhusave.TabStop = False
        Me.cmdzuoyebeizhusave.Text = "保存"
        Me.cmdzuoyebeizhusave.UseVisualStyleBackColor = True
        '
        'txtzuoyebeizhu
        '
        Me.txtzuoyebeizhu.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtzuoyebeizhu.Location = New System.Drawing.Point(5, 16)
        Me.txtzuoyebeizhu.Multiline = True
        Me.txtzuoyebeizhu.Name = "txtzuoyebeizhu"
        Me.txtzuoyebeizhu.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtzuoyebeizhu.Size = New System.Drawing.Size(212, 114)
        Me.txtzuoyebeizhu.TabIndex = 31
        Me.txtzuoyebeizhu.TabStop = False
        Me.txtzuoyebeizhu.Text = "你好"
        '
        'grpzhishirudang
        '
        Me.grpzhishirudang.Controls.Add(Me.opt1yes)
        Me.grpzhishirudang.Controls.Add(Me.optno)
        Me.grpzhishirudang.Controls.Add(Me.chk1zhishilist)
        Me.grpzhishirudang.Controls.Add(Me.txt1zhishi)
        Me.grpzhishirudang.Controls.Add(Me.cmd1rudang)
        Me.grpzhishirudang.Location = New System.Drawing.Point(3, 168)
        Me.grpzhishirudang.Name = "grpzhishirudang"
        Me.grpzhishirudang.Size = New System.Drawing.Size(224, 312)
        Me.grpzhishirudang.TabIndex = 30
        Me.grpzhishirudang.TabStop = False
        Me.grpzhishirudang.Text = "是否记录试卷中知识点错误情况"
        '
        'opt1yes
        '
        Me.opt1yes.AutoSize = True
        Me.opt1yes.Location = New System.Drawing.Point(97, 20)
        Me.opt1yes.Name = "opt1yes"
        Me.opt1yes.Size = New System.Drawing.Size(35, 16)
        Me.opt1yes.TabIndex = 0
        Me.opt1yes.Text = "是"
        Me.opt1yes.UseVisualStyleBackColor = True
        '
        'optno
        '
        Me.optno.AutoSize = True
        Me.optno.Checked = True
        Me.optno.Location = New System.Drawing.Point(56, 20)
        Me.optno.Name = "optno"
        Me.optno.Size = New System.Drawing.Size(35, 16)
        Me.optno.TabIndex = 0
        Me.optno.TabStop = True
        Me.optno.Text = "否"
        Me.optno.UseVisualStyleBackColor = True
        '
        'chk1zhishilist
        '
        Me.chk1zhishilist.CheckOnClick = True
        Me.chk1zhishilist.FormattingEnabled = True
        Me.chk1zhishilist.HorizontalScrollbar = True
        Me.chk1zhishilist.Location = New System.Drawing.Point(6, 42)
        Me.chk1zhishilist.Name = "chk1zhishilist"
        Me.chk1zhishilist.Size = New System.Drawing.Size(209, 228)
        Me.chk1zhishilist.TabIndex = 1
        Me.chk1zhishilist.TabStop = False
        '
        'txt1zhishi
        '
        Me.txt1zhishi.Location = New System.Drawing.Point(15, 283)
        Me.txt1zhishi.Multiline = True
        Me.txt1zhishi.Name = "txt1zhishi"
        Me.txt1zhishi.Size = New System.Drawing.Size(83, 21)
        Me.txt1zhishi.TabIndex = 0
        Me.txt1zhishi.TabStop = False
        '
        'cmd1rudang
        '
        Me.cmd1rudang.Location = New System.Drawing.Point(120, 283)
        Me.cmd1rudang.Name = "cmd1rudang"
        Me.cmd1rudang.Size = New System.Drawing.Size(69, 21)
        Me.cmd1rudang.TabIndex = 4
        Me.cmd1rudang.TabStop = False
        Me.cmd1rudang.Text = "保存设置"
        Me.cmd1rudang.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.grpdancizuoye)
        Me.TabPage2.Controls.Add(Me.grplishizongji)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.list2kaoshifenshu)
        Me.TabPage2.Controls.Add(Me.list2kaoshichengji)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.grpbeizhu)
        Me.TabPage2.Controls.Add(Me.cmdjia)
        Me.TabPage2.Controls.Add(Me.comgongneng)
        Me.TabPage2.Controls.Add(Me.listbanji)
        Me.TabPage2.Controls.Add(Me.listxuesheng)
        Me.TabPage2.Controls.Add(Me.txtshou)
        Me.TabPage2.Controls.Add(Me.grpsuijichaxun)
        Me.TabPage2.Controls.Add(Me.grpzuoyekaoshi)
        Me.TabPage2.Controls.Add(Me.grptanhua)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1022, 489)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "具体操作"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 69
        Me.Label1.Text = "班级列表"
        '
        'grpdancizuoye
        '
        Me.grpdancizuoye.Controls.Add(Me.lbldanciyes)
        Me.grpdancizuoye.Controls.Add(Me.lbldancino)
        Me.grpdancizuoye.Controls.Add(Me.Label6)
        Me.grpdancizuoye.Controls.Add(Me.listdanciyes)
        Me.grpdancizuoye.Controls.Add(Me.listdancino)
        Me.grpdancizuoye.Controls.Add(Me.list2danci)
        Me.grpdancizuoye.Location = New System.Drawing.Point(640, 6)
        Me.grpdancizuoye.Name = "grpdancizuoye"
        Me.grpdancizuoye.Size = New System.Drawing.Size(178, 291)
        Me.grpdancizuoye.TabIndex = 62
        Me.grpdancizuoye.TabStop = False
        Me.grpdancizuoye.Text = "当前任务记录"
        '
        'lbldanciyes
        '
        Me.lbldanciyes.AutoSize = True
        Me.lbldanciyes.Location = New System.Drawing.Point(4, 171)
        Me.lbldanciyes.Name = "lbldanciyes"
        Me.lbldanciyes.Size = New System.Drawing.Size(53, 12)
        Me.lbldanciyes.TabIndex = 64
        Me.lbldanciyes.Text = "人数统计"
        '
        'lbldancino
        '
        Me.lbldancino.AutoSize = True
        Me.lbldancino.Location = New System.Drawing.Point(3, 15)
        Me.lbldancino.Name = "lbldancino"
        Me.lbldancino.Size = New System.Drawing.Size(53, 12)
        Me.lbldancino.TabIndex = 64
        Me.lbldancino.Text = "人数统计"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(88, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 64
        Me.Label6.Text = "人数统计"
        '
        'listdanciyes
        '
        Me.listdanciyes.FormattingEnabled = True
        Me.listdanciyes.ItemHeight = 12
        Me.listdanciyes.Location = New System.Drawing.Point(5, 185)
        Me.listdanciyes.Name = "listdanciyes"
        Me.listdanciyes.Size = New System.Drawing.Size(83, 100)
        Me.listdanciyes.TabIndex = 63
        Me.listdanciyes.TabStop = False
        '
        'listdancino
        '
        Me.listdancino.FormattingEnabled = True
        Me.listdancino.ItemHeight = 12
        Me.listdancino.Location = New System.Drawing.Point(5, 28)
        Me.listdancino.Name = "listdancino"
        Me.listdancino.Size = New System.Drawing.Size(83, 136)
        Me.listdancino.TabIndex = 63
        Me.listdancino.TabStop = False
        '
        'list2danci
        '
        Me.list2danci.FormattingEnabled = True
        Me.list2danci.ItemHeight = 12
        Me.list2danci.Location = New System.Drawing.Point(90, 28)
        Me.list2danci.Name = "list2danci"
        Me.list2danci.Size = New System.Drawing.Size(83, 256)
        Me.list2danci.TabIndex = 63
        Me.list2danci.TabStop = False
        '
        'grplishizongji
        '
        Me.grplishizongji.Controls.Add(Me.Label7)
        Me.grplishizongji.Controls.Add(Me.lbllishisum)
        Me.grplishizongji.Controls.Add(Me.listnozuoye)
        Me.grplishizongji.Controls.Add(Me.lstlishcount)
        Me.grplishizongji.Location = New System.Drawing.Point(823, 6)
        Me.grplishizongji.Name = "grplishizongji"
        Me.grplishizongji.Size = New System.Drawing.Size(196, 291)
        Me.grplishizongji.TabIndex = 68
        Me.grplishizongji.TabStop = False
        Me.grplishizongji.Text = "历史总计."
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 12)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "未完成"
        '
        'lbllishisum
        '
        Me.lbllishisum.AutoSize = True
        Me.lbllishisum.Location = New System.Drawing.Point(99, 16)
        Me.lbllishisum.Name = "lbllishisum"
        Me.lbllishisum.Size = New System.Drawing.Size(53, 12)
        Me.lbllishisum.TabIndex = 64
        Me.lbllishisum.Text = "人数统计"
        '
        'listnozuoye
        '
        Me.listnozuoye.FormattingEnabled = True
        Me.listnozuoye.ItemHeight = 12
        Me.listnozuoye.Location = New System.Drawing.Point(5, 29)
        Me.listnozuoye.Name = "listnozuoye"
        Me.listnozuoye.Size = New System.Drawing.Size(93, 256)
        Me.listnozuoye.TabIndex = 25
        Me.listnozuoye.TabStop = False
        '
        'lstlishcount
        '
        Me.lstlishcount.FormattingEnabled = True
        Me.lstlishcount.ItemHeight = 12
        Me.lstlishcount.Location = New System.Drawing.Point(99, 29)
        Me.lstlishcount.Name = "lstlishcount"
        Me.lstlishcount.Size = New System.Drawing.Size(93, 256)
        Me.lstlishcount.TabIndex = 0
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(157, 293)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 12)
        Me.Label15.TabIndex = 64
        Me.Label15.Text = "排名："
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(111, 293)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 12)
        Me.Label14.TabIndex = 64
        Me.Label14.Text = "成绩："
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(1, 293)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 12)
        Me.Label13.TabIndex = 64
        Me.Label13.Text = "成绩表："
        '
        'list2kaoshifenshu
        '
        Me.list2kaoshifenshu.FormattingEnabled = True
        Me.list2kaoshifenshu.ItemHeight = 12
        Me.list2kaoshifenshu.Location = New System.Drawing.Point(113, 308)
        Me.list2kaoshifenshu.Name = "list2kaoshifenshu"
        Me.list2kaoshifenshu.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.list2kaoshifenshu.Size = New System.Drawing.Size(85, 172)
        Me.list2kaoshifenshu.TabIndex = 61
        Me.list2kaoshifenshu.TabStop = False
        '
        'list2kaoshichengji
        '
        Me.list2kaoshichengji.FormattingEnabled = True
        Me.list2kaoshichengji.HorizontalScrollbar = True
        Me.list2kaoshichengji.ItemHeight = 12
        Me.list2kaoshichengji.Location = New System.Drawing.Point(0, 308)
        Me.list2kaoshichengji.Name = "list2kaoshichengji"
        Me.list2kaoshichengji.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.list2kaoshichengji.Size = New System.Drawing.Size(112, 172)
        Me.list2kaoshichengji.TabIndex = 60
        Me.list2kaoshichengji.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(117, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "Label2"
        '
        'grpbeizhu
        '
        Me.grpbeizhu.Controls.Add(Me.Label8)
        Me.grpbeizhu.Controls.Add(Me.list2beizhu)
        Me.grpbeizhu.Controls.Add(Me.cmdbeizhu)
        Me.grpbeizhu.Controls.Add(Me.RichTextBox1)
        Me.grpbeizhu.Controls.Add(Me.cmd2beizhuchaxun)
        Me.grpbeizhu.Controls.Add(Me.txt2beizhu)
        Me.grpbeizhu.Location = New System.Drawing.Point(640, 300)
        Me.grpbeizhu.Name = "grpbeizhu"
        Me.grpbeizhu.Size = New System.Drawing.Size(379, 180)
        Me.grpbeizhu.TabIndex = 58
        Me.grpbeizhu.TabStop = False
        Me.grpbeizhu.Text = "备注"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(278, 44)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 12)
        Me.Label8.TabIndex = 66
        Me.Label8.Text = "显示记录数"
        '
        'list2beizhu
        '
        Me.list2beizhu.FormattingEnabled = True
        Me.list2beizhu.ItemHeight = 12
        Me.list2beizhu.Location = New System.Drawing.Point(280, 58)
        Me.list2beizhu.Name = "list2beizhu"
        Me.list2beizhu.Size = New System.Drawing.Size(95, 112)
        Me.list2beizhu.TabIndex = 67
        Me.list2beizhu.TabStop = False
        '
        'cmdbeizhu
        '
        Me.cmdbeizhu.Location = New System.Drawing.Point(102, 153)
        Me.cmdbeizhu.Name = "cmdbeizhu"
        Me.cmdbeizhu.Size = New System.Drawing.Size(75, 21)
        Me.cmdbeizhu.TabIndex = 29
        Me.cmdbeizhu.Text = "保存"
        Me.cmdbeizhu.UseVisualStyleBackColor = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.RichTextBox1.Location = New System.Drawing.Point(6, 14)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(266, 133)
        Me.RichTextBox1.TabIndex = 28
        Me.RichTextBox1.Text = ""
        '
        'cmd2beizhuchaxun
        '
        Me.cmd2beizhuchaxun.Image = CType(resources.GetObject("cmd2beizhuchaxun.Image"), System.Drawing.Image)
        Me.cmd2beizhuchaxun.Location = New System.Drawing.Point(348, 33)
        Me.cmd2beizhuchaxun.Name = "cmd2beizhuchaxun"
        Me.cmd2beizhuchaxun.Size = New System.Drawing.Size(27, 23)
        Me.cmd2beizhuchaxun.TabIndex = 65
        Me.cmd2beizhuchaxun.TabStop = False
        Me.cmd2beizhuchaxun.UseVisualStyleBackColor = True
        '
        'txt2beizhu
        '
        Me.txt2beizhu.Location = New System.Drawing.Point(278, 11)
        Me.txt2beizhu.Name = "txt2beizhu"
        Me.txt2beizhu.Size = New System.Drawing.Size(97, 21)
        Me.txt2beizhu.TabIndex = 64
        Me.txt2beizhu.TabStop = False
        '
        'cmdjia
        '
        Me.cmdjia.Image = CType(resources.GetObject("cmdjia.Image"), System.Drawing.Image)
        Me.cmdjia.Location = New System.Drawing.Point(51, 245)
        Me.cmdjia.Name = "cmdjia"
        Me.cmdjia.Size = New System.Drawing.Size(32, 22)
        Me.cmdjia.TabIndex = 41
        Me.cmdjia.TabStop = False
        Me.cmdjia.UseVisualStyleBackColor = True
        '
        'comgongneng
        '
        Me.comgongneng.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comgongneng.FormattingEnabled = True
        Me.comgongneng.Items.AddRange(New Object() {"日常谈话", "作业交送", "试卷错误"})
        Me.comgongneng.Location = New System.Drawing.Point(29, 6)
        Me.comgongneng.Name = "comgongneng"
        Me.comgongneng.Size = New System.Drawing.Size(159, 20)
        Me.comgongneng.TabIndex = 33
        Me.comgongneng.TabStop = False
        '
        'listbanji
        '
        Me.listbanji.FormattingEnabled = True
        Me.listbanji.ItemHeight = 12
        Me.listbanji.Location = New System.Drawing.Point(29, 54)
        Me.listbanji.Name = "listbanji"
        Me.listbanji.Size = New System.Drawing.Size(87, 148)
        Me.listbanji.TabIndex = 2
        Me.listbanji.TabStop = False
        '
        'listxuesheng
        '
        Me.listxuesheng.FormattingEnabled = True
        Me.listxuesheng.ItemHeight = 12
        Me.listxuesheng.Location = New System.Drawing.Point(119, 54)
        Me.listxuesheng.Name = "listxuesheng"
        Me.listxuesheng.Size = New System.Drawing.Size(69, 232)
        Me.listxuesheng.TabIndex = 32
        Me.listxuesheng.TabStop = False
        '
        'txtshou
        '
        Me.txtshou.Location = New System.Drawing.Point(29, 217)
        Me.txtshou.Name = "txtshou"
        Me.txtshou.Size = New System.Drawing.Size(87, 21)
        Me.txtshou.TabIndex = 3
        '
        'grpsuijichaxun
        '
        Me.grpsuijichaxun.Controls.Add(Me.cmdsuijichaxun)
        Me.grpsuijichaxun.Controls.Add(Me.txt2suijichaxun)
        Me.grpsuijichaxun.Controls.Add(Me.Label16)
        Me.grpsuijichaxun.Controls.Add(Me.lstsuijichaxun)
        Me.grpsuijichaxun.Location = New System.Drawing.Point(682, 6)
        Me.grpsuijichaxun.Name = "grpsuijichaxun"
        Me.grpsuijichaxun.Size = New System.Drawing.Size(99, 291)
        Me.grpsuijichaxun.TabIndex = 62
        Me.grpsuijichaxun.TabStop = False
        Me.grpsuijichaxun.Text = "谈话查询"
        '
        'cmdsuijichaxun
        '
        Me.cmdsuijichaxun.Image = CType(resources.GetObject("cmdsuijichaxun.Image"), System.Drawing.Image)
        Me.cmdsuijichaxun.Location = New System.Drawing.Point(65, 36)
        Me.cmdsuijichaxun.Name = "cmdsuijichaxun"
        Me.cmdsuijichaxun.Size = New System.Drawing.Size(26, 23)
        Me.cmdsuijichaxun.TabIndex = 65
        Me.cmdsuijichaxun.TabStop = False
        Me.cmdsuijichaxun.UseVisualStyleBackColor = True
        '
        'txt2suijichaxun
        '
        Me.txt2suijichaxun.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txt2suijichaxun.Location = New System.Drawing.Point(6, 14)
        Me.txt2suijichaxun.Name = "txt2suijichaxun"
        Me.txt2suijichaxun.Size = New System.Drawing.Size(85, 21)
        Me.txt2suijichaxun.TabIndex = 2
        Me.txt2suijichaxun.TabStop = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(2, 43)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(65, 12)
        Me.Label16.TabIndex = 64
        Me.Label16.Text = "显示记录数"
        '
        'lstsuijichaxun
        '
        Me.lstsuijichaxun.FormattingEnabled = True
        Me.lstsuijichaxun.ItemHeight = 12
        Me.lstsuijichaxun.Location = New System.Drawing.Point(6, 61)
        Me.lstsuijichaxun.Name = "lstsuijichaxun"
        Me.lstsuijichaxun.Size = New System.Drawing.Size(87, 220)
        Me.lstsuijichaxun.TabIndex = 63
        Me.lstsuijichaxun.TabStop = False
        '
        'grpzuoyekaoshi
        '
        Me.grpzuoyekaoshi.Controls.Add(Me.cmd2allwancheng)
        Me.grpzuoyekaoshi.Controls.Add(Me.cmd2redo)
        Me.grpzuoyekaoshi.Controls.Add(Me.grpweichuli)
        Me.grpzuoyekaoshi.Controls.Add(Me.grplishi)
        Me.grpzuoyekaoshi.Controls.Add(Me.grpselect)
        Me.grpzuoyekaoshi.Controls.Add(Me.grp2dangqian)
        Me.grpzuoyekaoshi.Controls.Add(Me.grp2lishi)
        Me.grpzuoyekaoshi.Controls.Add(Me.grpzuoyechuli)
        Me.grpzuoyekaoshi.Controls.Add(Me.grpoption)
        Me.grpzuoyekaoshi.Location = New System.Drawing.Point(201, 6)
        Me.grpzuoyekaoshi.Name = "grpzuoyekaoshi"
        Me.grpzuoyekaoshi.Size = New System.Drawing.Size(433, 474)
        Me.grpzuoyekaoshi.TabIndex = 59
        Me.grpzuoyekaoshi.TabStop = False
        '
        'cmd2allwancheng
        '
        Me.cmd2allwancheng.Location = New System.Drawing.Point(357, 61)
        Me.cmd2allwancheng.Name = "cmd2allwancheng"
        Me.cmd2allwancheng.Size = New System.Drawing.Size(61, 23)
        Me.cmd2allwancheng.TabIndex = 7
        Me.cmd2allwancheng.TabStop = False
        Me.cmd2allwancheng.Text = "全部完成"
        Me.cmd2allwancheng.UseVisualStyleBackColor = True
        '
        'cmd2redo
        '
        Me.cmd2redo.Location = New System.Drawing.Point(357, 32)
        Me.cmd2redo.Name = "cmd2redo"
        Me.cmd2redo.Size = New System.Drawing.Size(61, 23)
        Me.cmd2redo.TabIndex = 7
        Me.cmd2redo.TabStop = False
        Me.cmd2redo.Text = "重新记录"
        Me.cmd2redo.UseVisualStyleBackColor = True
        '
        'grpweichuli
        '
        Me.grpweichuli.Controls.Add(Me.listweichuli)
        Me.grpweichuli.Controls.Add(Me.Label4)
        Me.grpweichuli.Controls.Add(Me.cmdjian2)
        Me.grpweichuli.Location = New System.Drawing.Point(8, 294)
        Me.grpweichuli.Name = "grpweichuli"
        Me.grpweichuli.Size = New System.Drawing.Size(189, 174)
        Me.grpweichuli.TabIndex = 54
        Me.grpweichuli.TabStop = False
        Me.grpweichuli.Text = "未处理完问题"
        '
        'listweichuli
        '
        Me.listweichuli.FormattingEnabled = True
        Me.listweichuli.HorizontalScrollbar = True
        Me.listweichuli.ItemHeight = 12
        Me.listweichuli.Location = New System.Drawing.Point(7, 33)
        Me.listweichuli.Name = "listweichuli"
        Me.listweichuli.Size = New System.Drawing.Size(176, 112)
        Me.listweichuli.TabIndex = 4
        Me.listweichuli.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(113, 12)
        Me.Label4.TabIndex = 56
        Me.Label4.Text = "问题未处理次数为："
        '
        'cmdjian2
        '
        Me.cmdjian2.Image = CType(resources.GetObject("cmdjian2.Image"), System.Drawing.Image)
        Me.cmdjian2.Location = New System.Drawing.Point(79, 149)
        Me.cmdjian2.Name = "cmdjian2"
        Me.cmdjian2.Size = New System.Drawing.Size(32, 22)
        Me.cmdjian2.TabIndex = 53
        Me.cmdjian2.TabStop = False
        Me.cmdjian2.UseVisualStyleBackColor = True
        '
        'grplishi
        '
        Me.grplishi.Controls.Add(Me.listlishi)
        Me.grplishi.Controls.Add(Me.Label3)
        Me.grplishi.Controls.Add(Me.cmdjian)
        Me.grplishi.Location = New System.Drawing.Point(236, 294)
        Me.grplishi.Name = "grplishi"
        Me.grplishi.Size = New System.Drawing.Size(189, 174)
        Me.grplishi.TabIndex = 53
        Me.grplishi.TabStop = False
        Me.grplishi.Text = "历史问题"
        '
        'listlishi
        '
        Me.listlishi.FormattingEnabled = True
        Me.listlishi.HorizontalScrollbar = True
        Me.listlishi.ItemHeight = 12
        Me.listlishi.Location = New System.Drawing.Point(6, 33)
        Me.listlishi.Name = "listlishi"
        Me.listlishi.Size = New System.Drawing.Size(176, 112)
        Me.listlishi.TabIndex = 57
        Me.listlishi.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 12)
        Me.Label3.TabIndex = 54
        Me.Label3.Text = "历史问题次数"
        '
        'cmdjian
        '
        Me.cmdjian.Image = CType(resources.GetObject("cmdjian.Image"), System.Drawing.Image)
        Me.cmdjian.Location = New System.Drawing.Point(78, 149)
        Me.cmdjian.Name = "cmdjian"
        Me.cmdjian.Size = New System.Drawing.Size(32, 22)
        Me.cmdjian.TabIndex = 53
        Me.cmdjian.TabStop = False
        Me.cmdjian.UseVisualStyleBackColor = True
        '
        'grpselect
        '
        Me.grpselect.Controls.Add(Me.cmdreselect)
        Me.grpselect.Controls.Add(Me.txtname)
        Me.grpselect.Controls.Add(Me.Label9)
        Me.grpselect.Location = New System.Drawing.Point(10, 15)
        Me.grpselect.Name = "grpselect"
        Me.grpselect.Size = New System.Drawing.Size(331, 79)
        Me.grpselect.TabIndex = 56
        Me.grpselect.TabStop = False
        Me.grpselect.Text = "当前任务"
        '
        'cmdreselect
        '
        Me.cmdreselect.Location = New System.Drawing.Point(136, 53)
        Me.cmdreselect.Name = "cmdreselect"
        Me.cmdreselect.Size = New System.Drawing.Size(62, 23)
        Me.cmdreselect.TabIndex = 2
        Me.cmdreselect.TabStop = False
        Me.cmdreselect.Text = "重新选择"
        Me.cmdreselect.UseVisualStyleBackColor = True
        '
        'txtname
        '
        Me.txtname.ForeColor = System.Drawing.Color.Blue
        Me.txtname.Location = New System.Drawing.Point(14, 29)
        Me.txtname.Name = "txtname"
        Me.txtname.ReadOnly = True
        Me.txtname.Size = New System.Drawing.Size(307, 21)
        Me.txtname.TabIndex = 1
        Me.txtname.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 14)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 12)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "label9"
        '
        'grp2dangqian
        '
        Me.grp2dangqian.Controls.Add(Me.txt2zhishishou)
        Me.grp2dangqian.Controls.Add(Me.cmd2alterzhishi)
        Me.grp2dangqian.Controls.Add(Me.chk2listdangqian)
        Me.grp2dangqian.Location = New System.Drawing.Point(8, 100)
        Me.grp2dangqian.Name = "grp2dangqian"
        Me.grp2dangqian.Size = New System.Drawing.Size(189, 191)
        Me.grp2dangqian.TabIndex = 2
        Me.grp2dangqian.TabStop = False
        Me.grp2dangqian.Text = "当前考试的知识点"
        '
        'txt2zhishishou
        '
        Me.txt2zhishishou.Location = New System.Drawing.Point(13, 158)
        Me.txt2zhishishou.Multiline = True
        Me.txt2zhishishou.Name = "txt2zhishishou"
        Me.txt2zhishishou.Size = New System.Drawing.Size(100, 21)
        Me.txt2zhishishou.TabIndex = 2
        '
        'cmd2alterzhishi
        '
        Me.cmd2alterzhishi.Location = New System.Drawing.Point(115, 157)
        Me.cmd2alterzhishi.Name = "cmd2alterzhishi"
        Me.cmd2alterzhishi.Size = New System.Drawing.Size(55, 23)
        Me.cmd2alterzhishi.TabIndex = 2
        Me.cmd2alterzhishi.TabStop = False
        Me.cmd2alterzhishi.Text = "修改"
        Me.cmd2alterzhishi.UseVisualStyleBackColor = True
        '
        'chk2listdangqian
        '
        Me.chk2listdangqian.CheckOnClick = True
        Me.chk2listdangqian.FormattingEnabled = True
        Me.chk2listdangqian.HorizontalScrollbar = True
        Me.chk2listdangqian.Location = New System.Drawing.Point(13, 20)
        Me.chk2listdangqian.Name = "chk2listdangqian"
        Me.chk2listdangqian.Size = New System.Drawing.Size(170, 132)
        Me.chk2listdangqian.TabIndex = 3
        Me.chk2listdangqian.TabStop = False
        '
        'grp2lishi
        '
        Me.grp2lishi.Controls.Add(Me.list2zhishicount)
        Me.grp2lishi.Controls.Add(Me.list2zhishiname)
        Me.grp2lishi.Location = New System.Drawing.Point(203, 100)
        Me.grp2lishi.Name = "grp2lishi"
        Me.grp2lishi.Size = New System.Drawing.Size(224, 191)
        Me.grp2lishi.TabIndex = 2
        Me.grp2lishi.TabStop = False
        Me.grp2lishi.Text = "历史知识点统计"
        '
        'list2zhishicount
        '
        Me.list2zhishicount.FormattingEnabled = True
        Me.list2zhishicount.ItemHeight = 12
        Me.list2zhishicount.Location = New System.Drawing.Point(167, 20)
        Me.list2zhishicount.Name = "list2zhishicount"
        Me.list2zhishicount.Size = New System.Drawing.Size(50, 160)
        Me.list2zhishicount.TabIndex = 5
        Me.list2zhishicount.TabStop = False
        '
        'list2zhishiname
        '
        Me.list2zhishiname.FormattingEnabled = True
        Me.list2zhishiname.ItemHeight = 12
        Me.list2zhishiname.Location = New System.Drawing.Point(9, 20)
        Me.list2zhishiname.Name = "list2zhishiname"
        Me.list2zhishiname.Size = New System.Drawing.Size(157, 160)
        Me.list2zhishiname.TabIndex = 4
        Me.list2zhishiname.TabStop = False
        '
        'grpzuoyechuli
        '
        Me.grpzuoyechuli.Controls.Add(Me.Label11)
        Me.grpzuoyechuli.Controls.Add(Me.cmdjiaozuoye)
        Me.grpzuoyechuli.Controls.Add(Me.listjiaozuoye)
        Me.grpzuoyechuli.Controls.Add(Me.cmdjian1)
        Me.grpzuoyechuli.Location = New System.Drawing.Point(127, 100)
        Me.grpzuoyechuli.Name = "grpzuoyechuli"
        Me.grpzuoyechuli.Size = New System.Drawing.Size(298, 191)
        Me.grpzuoyechuli.TabIndex = 57
        Me.grpzuoyechuli.TabStop = False
        Me.grpzuoyechuli.Text = "作业登记"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 17)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(89, 12)
        Me.Label11.TabIndex = 54
        Me.Label11.Text = "已交作业名单："
        '
        'cmdjiaozuoye
        '
        Me.cmdjiaozuoye.Enabled = False
        Me.cmdjiaozuoye.Location = New System.Drawing.Point(149, 139)
        Me.cmdjiaozuoye.Name = "cmdjiaozuoye"
        Me.cmdjiaozuoye.Size = New System.Drawing.Size(123, 23)
        Me.cmdjiaozuoye.TabIndex = 1
        Me.cmdjiaozuoye.TabStop = False
        Me.cmdjiaozuoye.Text = "确定未交学生名单" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdjiaozuoye.UseVisualStyleBackColor = True
        '
        'listjiaozuoye
        '
        Me.listjiaozuoye.FormattingEnabled = True
        Me.listjiaozuoye.ItemHeight = 12
        Me.listjiaozuoye.Location = New System.Drawing.Point(6, 38)
        Me.listjiaozuoye.Name = "listjiaozuoye"
        Me.listjiaozuoye.Size = New System.Drawing.Size(120, 148)
        Me.listjiaozuoye.TabIndex = 0
        Me.listjiaozuoye.TabStop = False
        '
        'cmdjian1
        '
        Me.cmdjian1.Image = CType(resources.GetObject("cmdjian1.Image"), System.Drawing.Image)
        Me.cmdjian1.Location = New System.Drawing.Point(194, 75)
        Me.cmdjian1.Name = "cmdjian1"
        Me.cmdjian1.Size = New System.Drawing.Size(32, 22)
        Me.cmdjian1.TabIndex = 53
        Me.cmdjian1.TabStop = False
        Me.cmdjian1.UseVisualStyleBackColor = True
        '
        'grpoption
        '
        Me.grpoption.Controls.Add(Me.optweijiao)
        Me.grpoption.Controls.Add(Me.optyijiao)
        Me.grpoption.Location = New System.Drawing.Point(14, 138)
        Me.grpoption.Name = "grpoption"
        Me.grpoption.Size = New System.Drawing.Size(84, 92)
        Me.grpoption.TabIndex = 58
        Me.grpoption.TabStop = False
        '
        'optweijiao
        '
        Me.optweijiao.AutoSize = True
        Me.optweijiao.Location = New System.Drawing.Point(5, 62)
        Me.optweijiao.Name = "optweijiao"
        Me.optweijiao.Size = New System.Drawing.Size(71, 16)
        Me.optweijiao.TabIndex = 0
        Me.optweijiao.Text = "添加未交"
        Me.optweijiao.UseVisualStyleBackColor = True
        '
        'optyijiao
        '
        Me.optyijiao.AutoSize = True
        Me.optyijiao.Checked = True
        Me.optyijiao.Location = New System.Drawing.Point(5, 20)
        Me.optyijiao.Name = "optyijiao"
        Me.optyijiao.Size = New System.Drawing.Size(71, 16)
        Me.optyijiao.TabIndex = 0
        Me.optyijiao.TabStop = True
        Me.optyijiao.Text = "添加已交"
        Me.optyijiao.UseVisualStyleBackColor = True
        '
        'grptanhua
        '
        Me.grptanhua.Controls.Add(Me.cmdsuijialter)
        Me.grptanhua.Controls.Add(Me.RichTextBox2)
        Me.grptanhua.Controls.Add(Me.Label18)
        Me.grptanhua.Location = New System.Drawing.Point(201, 6)
        Me.grptanhua.Name = "grptanhua"
        Me.grptanhua.Size = New System.Drawing.Size(433, 472)
        Me.grptanhua.TabIndex = 56
        Me.grptanhua.TabStop = False
        Me.grptanhua.Text = "日常谈话"
        '
        'cmdsuijialter
        '
        Me.cmdsuijialter.Location = New System.Drawing.Point(180, 442)
        Me.cmdsuijialter.Name = "cmdsuijialter"
        Me.cmdsuijialter.Size = New System.Drawing.Size(74, 23)
        Me.cmdsuijialter.TabIndex = 58
        Me.cmdsuijialter.TabStop = False
        Me.cmdsuijialter.Text = "保存"
        Me.cmdsuijialter.UseVisualStyleBackColor = True
        '
        'RichTextBox2
        '
        Me.RichTextBox2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.RichTextBox2.Location = New System.Drawing.Point(8, 39)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.Size = New System.Drawing.Size(419, 396)
        Me.RichTextBox2.TabIndex = 57
        Me.RichTextBox2.TabStop = False
        Me.RichTextBox2.Text = ""
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(8, 23)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(41, 12)
        Me.Label18.TabIndex = 55
        Me.Label18.Text = "记录数"
        '
        'cmd1qiehuan
        '
        Me.cmd1qiehuan.Location = New System.Drawing.Point(428, 522)
        Me.cmd1qiehuan.Name = "cmd1qiehuan"
        Me.cmd1qiehuan.Size = New System.Drawing.Size(118, 23)
        Me.cmd1qiehuan.TabIndex = 1
        Me.cmd1qiehuan.TabStop = False
        Me.cmd1qiehuan.Text = "返回主界面"
        Me.cmd1qiehuan.UseVisualStyleBackColor = True
        '
        'cmdgoact
        '
        Me.cmdgoact.Location = New System.Drawing.Point(160, 12)
        Me.cmdgoact.Name = "cmdgoact"
        Me.cmdgoact.Size = New System.Drawing.Size(68, 23)
        Me.cmdgoact.TabIndex = 34
        Me.cmdgoact.TabStop = False
        Me.cmdgoact.Text = "去操作"
        Me.cmdgoact.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1029, 547)
        Me.Controls.Add(Me.cmd1qiehuan)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "平时问题处理记录"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.grp1about3.ResumeLayout(False)
        Me.grp1about1.ResumeLayout(False)
        Me.grp1about1.PerformLayout()
        Me.grp1about2.ResumeLayout(False)
        Me.grp1about2.PerformLayout()
        Me.grpzuoyeming.ResumeLayout(False)
        Me.grpzuoyeming.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.grpzuoyebeizhu.ResumeLayout(False)
        Me.grpzuoyebeizhu.PerformLayout()
        Me.grpzhishirudang.ResumeLayout(False)
        Me.grpzhishirudang.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.grpdancizuoye.ResumeLayout(False)
        Me.grpdancizuoye.PerformLayout()
        Me.grplishizongji.ResumeLayout(False)
        Me.grplishizongji.PerformLayout()
        Me.grpbeizhu.ResumeLayout(False)
        Me.grpbeizhu.PerformLayout()
        Me.grpsuijichaxun.ResumeLayout(False)
        Me.grpsuijichaxun.PerformLayout()
        Me.grpzuoyekaoshi.ResumeLayout(False)
        Me.grpweichuli.ResumeLayout(False)
        Me.grpweichuli.PerformLayout()
        Me.grplishi.ResumeLayout(False)
        Me.grplishi.PerformLayout()
        Me.grpselect.ResumeLayout(False)
        Me.grpselect.PerformLayout()
        Me.grp2dangqian.ResumeLayout(False)
        Me.grp2dangqian.PerformLayout()
        Me.grp2lishi.ResumeLayout(False)
        Me.grpzuoyechuli.ResumeLayout(False)
        Me.grpzuoyechuli.PerformLayout()
        Me.grpoption.ResumeLayout(False)
        Me.grpoption.PerformLayout()
        Me.grptanhua.ResumeLayout(False)
        Me.grptanhua.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
