Partial Class main
    Inherits System.Windows.Forms.Form

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(main))
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.查看更新ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.帮助ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.显示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.退出ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.功能ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.平时问题记录ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.考试成绩处理ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.错误率统计ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.实用工具ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.计算器ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.万年历ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.网络校时ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.系统相关ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.课表设置ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.分科设置ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.数据管理ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.相关设置ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.帮助ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.帮助ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.查看更新ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.关于及注册ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.退出ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblzhucetixing = New System.Windows.Forms.Label()
        Me.lblriqi = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbldijizhou = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbldanshuang = New System.Windows.Forms.Label()
        Me.lblshijian = New System.Windows.Forms.Label()
        Me.lblzhengjinxing = New System.Windows.Forms.Label()
        Me.lblyouke1 = New System.Windows.Forms.Label()
        Me.lblyouke2 = New System.Windows.Forms.Label()
        Me.listkebiao = New System.Windows.Forms.ListBox()
        Me.lbldaojishi = New System.Windows.Forms.Label()
        Me.chktishi = New System.Windows.Forms.CheckBox()
        Me.txttishi = New System.Windows.Forms.TextBox()
        Me.txtdizhi = New System.Windows.Forms.TextBox()
        Me.comtixingtiqian = New System.Windows.Forms.ComboBox()
        Me.cmdtishi = New System.Windows.Forms.Button()
        Me.cmdshengyin = New System.Windows.Forms.Button()
        Me.chkshengyin = New System.Windows.Forms.CheckBox()
        Me.chktixing = New System.Windows.Forms.CheckBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.timertask = New System.Windows.Forms.Timer(Me.components)
        Me.lblmode = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblact = New System.Windows.Forms.Label()
        Me.lbldescription = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lsttask = New System.Windows.Forms.ListBox()
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmdtransact = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdadd = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdamend = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmddel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblstate = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.cmdonekey = New System.Windows.Forms.Button()
        Me.comindex = New System.Windows.Forms.ComboBox()
        Me.pnl2 = New System.Windows.Forms.Panel()
        Me.cmdcancel = New System.Windows.Forms.Button()
        Me.cmdonekeyopen = New System.Windows.Forms.Button()
        Me.txtonekeypwd = New System.Windows.Forms.TextBox()
        Me.pnl1 = New System.Windows.Forms.Panel()
        Me.cmdopen = New System.Windows.Forms.Button()
        Me.txtpwd = New System.Windows.Forms.TextBox()
        Me.cmdoutput = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdlock = New System.Windows.Forms.Button()
        Me.cmdright = New System.Windows.Forms.Button()
        Me.lblzhuming = New System.Windows.Forms.Label()
        Me.cmdleft = New System.Windows.Forms.Button()
        Me.cmdset = New System.Windows.Forms.Button()
        Me.cmdclass = New System.Windows.Forms.Button()
        Me.cmdinsertdate = New System.Windows.Forms.Button()
        Me.cmdnoteadd = New System.Windows.Forms.Button()
        Me.cmdnotedel = New System.Windows.Forms.Button()
        Me.txtnotes = New System.Windows.Forms.TextBox()
        Me.lblpaixu = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdallnodone = New System.Windows.Forms.Button()
        Me.cmdalldone = New System.Windows.Forms.Button()
        Me.listhavedone = New System.Windows.Forms.ListBox()
        Me.listnodo = New System.Windows.Forms.ListBox()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.分组0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.分组1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.分组2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.分组3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.分组4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.分组5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.分组6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.分组7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdmute = New System.Windows.Forms.Button()
        Me.cmdlockscreen = New System.Windows.Forms.Button()
        Me.cmdshutdown = New System.Windows.Forms.Button()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lbljijiang = New System.Windows.Forms.Label()
        Me.wmp1 = New AxWMPLib.AxWindowsMediaPlayer()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.listfenke = New System.Windows.Forms.ListBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdexpress = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.pnl2.SuspendLayout()
        Me.pnl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        CType(Me.wmp1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "F:\dev\个人作品\程序文件\学生问题处理记录\学生问题处理记录\bin\Debug\帮助文件.chm"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "教师小助手"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.查看更新ToolStripMenuItem, Me.帮助ToolStripMenuItem1, Me.显示ToolStripMenuItem, Me.退出ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(119, 92)
        '
        '查看更新ToolStripMenuItem
        '
        Me.查看更新ToolStripMenuItem.Name = "查看更新ToolStripMenuItem"
        Me.查看更新ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.查看更新ToolStripMenuItem.Text = "查看更新"
        '
        '帮助ToolStripMenuItem1
        '
        Me.帮助ToolStripMenuItem1.Name = "帮助ToolStripMenuItem1"
        Me.帮助ToolStripMenuItem1.Size = New System.Drawing.Size(118, 22)
        Me.帮助ToolStripMenuItem1.Text = "帮助"
        '
        '显示ToolStripMenuItem
        '
        Me.显示ToolStripMenuItem.Name = "显示ToolStripMenuItem"
        Me.显示ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.显示ToolStripMenuItem.Text = "显示"
        '
        '退出ToolStripMenuItem
        '
        Me.退出ToolStripMenuItem.Name = "退出ToolStripMenuItem"
        Me.退出ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.退出ToolStripMenuItem.Text = "退出"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.功能ToolStripMenuItem, Me.实用工具ToolStripMenuItem, Me.系统相关ToolStripMenuItem, Me.帮助ToolStripMenuItem2, Me.退出ToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.ShowItemToolTips = True
        Me.MenuStrip1.Size = New System.Drawing.Size(551, 24)
        Me.MenuStrip1.TabIndex = 7
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        '功能ToolStripMenuItem
        '
        Me.功能ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.平时问题记录ToolStripMenuItem, Me.ToolStripSeparator1, Me.考试成绩处理ToolStripMenuItem, Me.ToolStripSeparator10, Me.错误率统计ToolStripMenuItem})
        Me.功能ToolStripMenuItem.Name = "功能ToolStripMenuItem"
        Me.功能ToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.功能ToolStripMenuItem.Text = "功能"
        '
        '平时问题记录ToolStripMenuItem
        '
        Me.平时问题记录ToolStripMenuItem.Name = "平时问题记录ToolStripMenuItem"
        Me.平时问题记录ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.平时问题记录ToolStripMenuItem.Text = "日常问题"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(149, 6)
        '
        '考试成绩处理ToolStripMenuItem
        '
        Me.考试成绩处理ToolStripMenuItem.Name = "考试成绩处理ToolStripMenuItem"
        Me.考试成绩处理ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.考试成绩处理ToolStripMenuItem.Text = "成绩处理"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(149, 6)
        '
        '错误率统计ToolStripMenuItem
        '
        Me.错误率统计ToolStripMenuItem.Name = "错误率统计ToolStripMenuItem"
        Me.错误率统计ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.错误率统计ToolStripMenuItem.Text = "得分统计"
        '
        '实用工具ToolStripMenuItem
        '
        Me.实用工具ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.计算器ToolStripMenuItem, Me.ToolStripSeparator5, Me.万年历ToolStripMenuItem, Me.ToolStripSeparator6, Me.网络校时ToolStripMenuItem})
        Me.实用工具ToolStripMenuItem.Name = "实用工具ToolStripMenuItem"
        Me.实用工具ToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.实用工具ToolStripMenuItem.Text = "工具"
        '
        '计算器ToolStripMenuItem
        '
        Me.计算器ToolStripMenuItem.Name = "计算器ToolStripMenuItem"
        Me.计算器ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.计算器ToolStripMenuItem.Text = "计算器"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(115, 6)
        '
        '万年历ToolStripMenuItem
        '
        Me.万年历ToolStripMenuItem.Name = "万年历ToolStripMenuItem"
        Me.万年历ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.万年历ToolStripMenuItem.Text = "万年历"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(115, 6)
        '
        '网络校时ToolStripMenuItem
        '
        Me.网络校时ToolStripMenuItem.Name = "网络校时ToolStripMenuItem"
        Me.网络校时ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.网络校时ToolStripMenuItem.Text = "网络校时"
        '
        '系统相关ToolStripMenuItem
        '
        Me.系统相关ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.课表设置ToolStripMenuItem, Me.ToolStripSeparator2, Me.分科设置ToolStripMenuItem2, Me.ToolStripSeparator9, Me.数据管理ToolStripMenuItem, Me.ToolStripSeparator3, Me.相关设置ToolStripMenuItem})
        Me.系统相关ToolStripMenuItem.Name = "系统相关ToolStripMenuItem"
        Me.系统相关ToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.系统相关ToolStripMenuItem.Text = "设置"
        '
        '课表设置ToolStripMenuItem
        '
        Me.课表设置ToolStripMenuItem.Name = "课表设置ToolStripMenuItem"
        Me.课表设置ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.课表设置ToolStripMenuItem.Text = "课表设置"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(115, 6)
        '
        '分科设置ToolStripMenuItem2
        '
        Me.分科设置ToolStripMenuItem2.Name = "分科设置ToolStripMenuItem2"
        Me.分科设置ToolStripMenuItem2.Size = New System.Drawing.Size(118, 22)
        Me.分科设置ToolStripMenuItem2.Text = "分科设置"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(115, 6)
        '
        '数据管理ToolStripMenuItem
        '
        Me.数据管理ToolStripMenuItem.Name = "数据管理ToolStripMenuItem"
        Me.数据管理ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.数据管理ToolStripMenuItem.Text = "班级信息"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(115, 6)
        '
        '相关设置ToolStripMenuItem
        '
        Me.相关设置ToolStripMenuItem.Name = "相关设置ToolStripMenuItem"
        Me.相关设置ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.相关设置ToolStripMenuItem.Text = "系统设置"
        '
        '帮助ToolStripMenuItem2
        '
        Me.帮助ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.帮助ToolStripMenuItem, Me.查看更新ToolStripMenuItem1, Me.ToolStripSeparator4, Me.关于及注册ToolStripMenuItem})
        Me.帮助ToolStripMenuItem2.Name = "帮助ToolStripMenuItem2"
        Me.帮助ToolStripMenuItem2.Size = New System.Drawing.Size(41, 20)
        Me.帮助ToolStripMenuItem2.Text = "帮助"
        '
        '帮助ToolStripMenuItem
        '
        Me.帮助ToolStripMenuItem.Name = "帮助ToolStripMenuItem"
        Me.帮助ToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.帮助ToolStripMenuItem.Text = "帮助"
        '
        '查看更新ToolStripMenuItem1
        '
        Me.查看更新ToolStripMenuItem1.Name = "查看更新ToolStripMenuItem1"
        Me.查看更新ToolStripMenuItem1.Size = New System.Drawing.Size(130, 22)
        Me.查看更新ToolStripMenuItem1.Text = "查看更新"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(127, 6)
        '
        '关于及注册ToolStripMenuItem
        '
        Me.关于及注册ToolStripMenuItem.Name = "关于及注册ToolStripMenuItem"
        Me.关于及注册ToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.关于及注册ToolStripMenuItem.Text = "关于及注册"
        '
        '退出ToolStripMenuItem1
        '
        Me.退出ToolStripMenuItem1.Image = CType(resources.GetObject("退出ToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.退出ToolStripMenuItem1.Name = "退出ToolStripMenuItem1"
        Me.退出ToolStripMenuItem1.Size = New System.Drawing.Size(28, 20)
        '
        'lblzhucetixing
        '
        Me.lblzhucetixing.AutoSize = True
        Me.lblzhucetixing.Font = New System.Drawing.Font("宋体", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblzhucetixing.ForeColor = System.Drawing.Color.Red
        Me.lblzhucetixing.Location = New System.Drawing.Point(-1, 104)
        Me.lblzhucetixing.Name = "lblzhucetixing"
        Me.lblzhucetixing.Size = New System.Drawing.Size(185, 24)
        Me.lblzhucetixing.TabIndex = 8
        Me.lblzhucetixing.Text = "请注册后使用！"
        '
        'lblriqi
        '
        Me.lblriqi.AutoSize = True
        Me.lblriqi.BackColor = System.Drawing.Color.Transparent
        Me.lblriqi.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblriqi.ForeColor = System.Drawing.Color.Brown
        Me.lblriqi.Location = New System.Drawing.Point(50, 25)
        Me.lblriqi.Name = "lblriqi"
        Me.lblriqi.Size = New System.Drawing.Size(196, 19)
        Me.lblriqi.TabIndex = 10
        Me.lblriqi.Text = "2011年10月10日 星期三"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Brown
        Me.Label2.Location = New System.Drawing.Point(64, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(25, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "第"
        '
        'lbldijizhou
        '
        Me.lbldijizhou.AutoSize = True
        Me.lbldijizhou.BackColor = System.Drawing.Color.Transparent
        Me.lbldijizhou.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldijizhou.ForeColor = System.Drawing.Color.Brown
        Me.lbldijizhou.Location = New System.Drawing.Point(87, 45)
        Me.lbldijizhou.Name = "lbldijizhou"
        Me.lbldijizhou.Size = New System.Drawing.Size(29, 19)
        Me.lbldijizhou.TabIndex = 10
        Me.lbldijizhou.Text = "10"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Brown
        Me.Label3.Location = New System.Drawing.Point(115, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "周"
        '
        'lbldanshuang
        '
        Me.lbldanshuang.AutoSize = True
        Me.lbldanshuang.BackColor = System.Drawing.Color.Transparent
        Me.lbldanshuang.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldanshuang.ForeColor = System.Drawing.Color.Brown
        Me.lbldanshuang.Location = New System.Drawing.Point(155, 46)
        Me.lbldanshuang.Name = "lbldanshuang"
        Me.lbldanshuang.Size = New System.Drawing.Size(43, 19)
        Me.lbldanshuang.TabIndex = 10
        Me.lbldanshuang.Text = "未知"
        '
        'lblshijian
        '
        Me.lblshijian.AutoSize = True
        Me.lblshijian.BackColor = System.Drawing.Color.Transparent
        Me.lblshijian.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblshijian.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(54, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.lblshijian.Location = New System.Drawing.Point(0, 81)
        Me.lblshijian.Name = "lblshijian"
        Me.lblshijian.Size = New System.Drawing.Size(75, 19)
        Me.lblshijian.TabIndex = 10
        Me.lblshijian.Text = "11:11:11"
        '
        'lblzhengjinxing
        '
        Me.lblzhengjinxing.AutoSize = True
        Me.lblzhengjinxing.BackColor = System.Drawing.Color.Transparent
        Me.lblzhengjinxing.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblzhengjinxing.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblzhengjinxing.Location = New System.Drawing.Point(3, 3)
        Me.lblzhengjinxing.Name = "lblzhengjinxing"
        Me.lblzhengjinxing.Size = New System.Drawing.Size(88, 16)
        Me.lblzhengjinxing.TabIndex = 10
        Me.lblzhengjinxing.Text = "第三节课下"
        '
        'lblyouke1
        '
        Me.lblyouke1.AutoSize = True
        Me.lblyouke1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblyouke1.ForeColor = System.Drawing.Color.Blue
        Me.lblyouke1.Location = New System.Drawing.Point(103, 3)
        Me.lblyouke1.Name = "lblyouke1"
        Me.lblyouke1.Size = New System.Drawing.Size(0, 16)
        Me.lblyouke1.TabIndex = 10
        '
        'lblyouke2
        '
        Me.lblyouke2.AutoSize = True
        Me.lblyouke2.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblyouke2.ForeColor = System.Drawing.Color.Blue
        Me.lblyouke2.Location = New System.Drawing.Point(103, 30)
        Me.lblyouke2.Name = "lblyouke2"
        Me.lblyouke2.Size = New System.Drawing.Size(0, 16)
        Me.lblyouke2.TabIndex = 10
        '
        'listkebiao
        '
        Me.listkebiao.FormattingEnabled = True
        Me.listkebiao.ItemHeight = 12
        Me.listkebiao.Items.AddRange(New Object() {"11：30-11：40 第三节课下  高一（11）班"})
        Me.listkebiao.Location = New System.Drawing.Point(2, 6)
        Me.listkebiao.Name = "listkebiao"
        Me.listkebiao.Size = New System.Drawing.Size(287, 88)
        Me.listkebiao.TabIndex = 11
        '
        'lbldaojishi
        '
        Me.lbldaojishi.AutoSize = True
        Me.lbldaojishi.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.lbldaojishi.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldaojishi.ForeColor = System.Drawing.Color.Crimson
        Me.lbldaojishi.Location = New System.Drawing.Point(0, 109)
        Me.lbldaojishi.Name = "lbldaojishi"
        Me.lbldaojishi.Size = New System.Drawing.Size(75, 19)
        Me.lbldaojishi.TabIndex = 9
        Me.lbldaojishi.Text = "11:10:10"
        '
        'chktishi
        '
        Me.chktishi.AutoSize = True
        Me.chktishi.Location = New System.Drawing.Point(3, 292)
        Me.chktishi.Name = "chktishi"
        Me.chktishi.Size = New System.Drawing.Size(48, 16)
        Me.chktishi.TabIndex = 14
        Me.chktishi.TabStop = False
        Me.chktishi.Text = "提示"
        Me.chktishi.UseVisualStyleBackColor = True
        '
        'txttishi
        '
        Me.txttishi.Location = New System.Drawing.Point(51, 290)
        Me.txttishi.Name = "txttishi"
        Me.txttishi.ReadOnly = True
        Me.txttishi.Size = New System.Drawing.Size(75, 21)
        Me.txttishi.TabIndex = 2
        Me.txttishi.TabStop = False
        '
        'txtdizhi
        '
        Me.txtdizhi.Location = New System.Drawing.Point(198, 265)
        Me.txtdizhi.Name = "txtdizhi"
        Me.txtdizhi.ReadOnly = True
        Me.txtdizhi.Size = New System.Drawing.Size(77, 21)
        Me.txtdizhi.TabIndex = 2
        Me.txtdizhi.TabStop = False
        '
        'comtixingtiqian
        '
        Me.comtixingtiqian.FormattingEnabled = True
        Me.comtixingtiqian.Items.AddRange(New Object() {"提前5分钟", "提前10分钟", "提前15分钟", "提前20分钟", "提前30分钟"})
        Me.comtixingtiqian.Location = New System.Drawing.Point(51, 265)
        Me.comtixingtiqian.Name = "comtixingtiqian"
        Me.comtixingtiqian.Size = New System.Drawing.Size(75, 20)
        Me.comtixingtiqian.TabIndex = 1
        Me.comtixingtiqian.TabStop = False
        '
        'cmdtishi
        '
        Me.cmdtishi.Location = New System.Drawing.Point(132, 290)
        Me.cmdtishi.Name = "cmdtishi"
        Me.cmdtishi.Size = New System.Drawing.Size(21, 20)
        Me.cmdtishi.TabIndex = 3
        Me.cmdtishi.TabStop = False
        Me.cmdtishi.Text = "……"
        Me.cmdtishi.UseVisualStyleBackColor = True
        '
        'cmdshengyin
        '
        Me.cmdshengyin.Location = New System.Drawing.Point(276, 265)
        Me.cmdshengyin.Name = "cmdshengyin"
        Me.cmdshengyin.Size = New System.Drawing.Size(21, 20)
        Me.cmdshengyin.TabIndex = 3
        Me.cmdshengyin.TabStop = False
        Me.cmdshengyin.Text = "……"
        Me.cmdshengyin.UseVisualStyleBackColor = True
        '
        'chkshengyin
        '
        Me.chkshengyin.AutoSize = True
        Me.chkshengyin.Location = New System.Drawing.Point(132, 267)
        Me.chkshengyin.Name = "chkshengyin"
        Me.chkshengyin.Size = New System.Drawing.Size(72, 16)
        Me.chkshengyin.TabIndex = 0
        Me.chkshengyin.TabStop = False
        Me.chkshengyin.Text = "播放声音"
        Me.chkshengyin.UseVisualStyleBackColor = True
        '
        'chktixing
        '
        Me.chktixing.AutoSize = True
        Me.chktixing.Location = New System.Drawing.Point(3, 267)
        Me.chktixing.Name = "chktixing"
        Me.chktixing.Size = New System.Drawing.Size(48, 16)
        Me.chktixing.TabIndex = 0
        Me.chktixing.TabStop = False
        Me.chktixing.Text = "提醒"
        Me.chktixing.UseVisualStyleBackColor = True
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 10
        '
        'Timer3
        '
        Me.Timer3.Interval = 10
        '
        'timertask
        '
        Me.timertask.Interval = 1000
        '
        'lblmode
        '
        Me.lblmode.BackColor = System.Drawing.Color.Black
        Me.lblmode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblmode.ForeColor = System.Drawing.Color.Yellow
        Me.lblmode.Location = New System.Drawing.Point(121, 82)
        Me.lblmode.Name = "lblmode"
        Me.lblmode.Size = New System.Drawing.Size(115, 52)
        Me.lblmode.TabIndex = 3
        Me.lblmode.Text = "1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(122, 140)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "动    作:"
        '
        'lblact
        '
        Me.lblact.BackColor = System.Drawing.Color.Black
        Me.lblact.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblact.ForeColor = System.Drawing.Color.Yellow
        Me.lblact.Location = New System.Drawing.Point(121, 154)
        Me.lblact.Name = "lblact"
        Me.lblact.Size = New System.Drawing.Size(115, 52)
        Me.lblact.TabIndex = 3
        Me.lblact.Text = "1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lbldescription
        '
        Me.lbldescription.BackColor = System.Drawing.Color.Black
        Me.lbldescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbldescription.ForeColor = System.Drawing.Color.Yellow
        Me.lbldescription.Location = New System.Drawing.Point(121, 18)
        Me.lbldescription.Name = "lbldescription"
        Me.lbldescription.Size = New System.Drawing.Size(115, 47)
        Me.lbldescription.TabIndex = 3
        Me.lbldescription.Text = "1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(122, 69)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(59, 12)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "执行内容:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(119, 4)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(59, 12)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "任务注释:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(33, 3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "任务名称"
        '
        'lsttask
        '
        Me.lsttask.ContextMenuStrip = Me.ContextMenuStrip3
        Me.lsttask.FormattingEnabled = True
        Me.lsttask.ItemHeight = 12
        Me.lsttask.Location = New System.Drawing.Point(0, 18)
        Me.lsttask.Name = "lsttask"
        Me.lsttask.Size = New System.Drawing.Size(116, 232)
        Me.lsttask.TabIndex = 15
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdtransact, Me.ToolStripSeparator7, Me.cmdadd, Me.cmdamend, Me.ToolStripSeparator8, Me.cmddel})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip3"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(95, 104)
        '
        'cmdtransact
        '
        Me.cmdtransact.Name = "cmdtransact"
        Me.cmdtransact.Size = New System.Drawing.Size(94, 22)
        Me.cmdtransact.Text = "执行"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(91, 6)
        '
        'cmdadd
        '
        Me.cmdadd.Name = "cmdadd"
        Me.cmdadd.Size = New System.Drawing.Size(94, 22)
        Me.cmdadd.Text = "添加"
        '
        'cmdamend
        '
        Me.cmdamend.Name = "cmdamend"
        Me.cmdamend.Size = New System.Drawing.Size(94, 22)
        Me.cmdamend.Text = "修改"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(91, 6)
        '
        'cmddel
        '
        Me.cmddel.Name = "cmddel"
        Me.cmddel.Size = New System.Drawing.Size(94, 22)
        Me.cmddel.Text = "删除"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(119, 212)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 12)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "执行状态:"
        '
        'lblstate
        '
        Me.lblstate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblstate.Location = New System.Drawing.Point(119, 224)
        Me.lblstate.Name = "lblstate"
        Me.lblstate.Size = New System.Drawing.Size(117, 29)
        Me.lblstate.TabIndex = 3
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(304, 28)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(250, 286)
        Me.TabControl1.TabIndex = 15
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Transparent
        Me.TabPage2.Controls.Add(Me.cmdonekey)
        Me.TabPage2.Controls.Add(Me.comindex)
        Me.TabPage2.Controls.Add(Me.pnl2)
        Me.TabPage2.Controls.Add(Me.pnl1)
        Me.TabPage2.Controls.Add(Me.cmdoutput)
        Me.TabPage2.Controls.Add(Me.cmdlock)
        Me.TabPage2.Controls.Add(Me.cmdright)
        Me.TabPage2.Controls.Add(Me.lblzhuming)
        Me.TabPage2.Controls.Add(Me.cmdleft)
        Me.TabPage2.Controls.Add(Me.cmdset)
        Me.TabPage2.Controls.Add(Me.cmdclass)
        Me.TabPage2.Controls.Add(Me.cmdinsertdate)
        Me.TabPage2.Controls.Add(Me.cmdnoteadd)
        Me.TabPage2.Controls.Add(Me.cmdnotedel)
        Me.TabPage2.Controls.Add(Me.txtnotes)
        Me.TabPage2.Controls.Add(Me.lblpaixu)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(242, 261)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "便签"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'cmdonekey
        '
        Me.cmdonekey.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdonekey.Font = New System.Drawing.Font("宋体", 8.5!)
        Me.cmdonekey.ImageIndex = 11
        Me.cmdonekey.Location = New System.Drawing.Point(2, 1)
        Me.cmdonekey.Name = "cmdonekey"
        Me.cmdonekey.Size = New System.Drawing.Size(64, 19)
        Me.cmdonekey.TabIndex = 28
        Me.cmdonekey.TabStop = False
        Me.cmdonekey.Text = "一键解密"
        Me.cmdonekey.UseVisualStyleBackColor = True
        '
        'comindex
        '
        Me.comindex.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.comindex.FormattingEnabled = True
        Me.comindex.Location = New System.Drawing.Point(69, 21)
        Me.comindex.Name = "comindex"
        Me.comindex.Size = New System.Drawing.Size(45, 20)
        Me.comindex.TabIndex = 17
        Me.comindex.Text = "123"
        '
        'pnl2
        '
        Me.pnl2.Controls.Add(Me.cmdcancel)
        Me.pnl2.Controls.Add(Me.cmdonekeyopen)
        Me.pnl2.Controls.Add(Me.txtonekeypwd)
        Me.pnl2.Location = New System.Drawing.Point(6, 111)
        Me.pnl2.Name = "pnl2"
        Me.pnl2.Size = New System.Drawing.Size(213, 27)
        Me.pnl2.TabIndex = 29
        Me.pnl2.Visible = False
        '
        'cmdcancel
        '
        Me.cmdcancel.Location = New System.Drawing.Point(175, 2)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(38, 23)
        Me.cmdcancel.TabIndex = 18
        Me.cmdcancel.Text = "取消"
        Me.cmdcancel.UseVisualStyleBackColor = True
        '
        'cmdonekeyopen
        '
        Me.cmdonekeyopen.Location = New System.Drawing.Point(136, 2)
        Me.cmdonekeyopen.Name = "cmdonekeyopen"
        Me.cmdonekeyopen.Size = New System.Drawing.Size(38, 23)
        Me.cmdonekeyopen.TabIndex = 17
        Me.cmdonekeyopen.Text = "确定"
        Me.cmdonekeyopen.UseVisualStyleBackColor = True
        '
        'txtonekeypwd
        '
        Me.txtonekeypwd.Location = New System.Drawing.Point(3, 3)
        Me.txtonekeypwd.Multiline = False
        Me.txtonekeypwd.Name = "txtonekeypwd"
        Me.txtonekeypwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtonekeypwd.Size = New System.Drawing.Size(132, 21)
        Me.txtonekeypwd.TabIndex = 17
        Me.txtonekeypwd.TabStop = False
        '
        'pnl1
        '
        Me.pnl1.Controls.Add(Me.cmdopen)
        Me.pnl1.Controls.Add(Me.txtpwd)
        Me.pnl1.Location = New System.Drawing.Point(43, 111)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.Size = New System.Drawing.Size(154, 27)
        Me.pnl1.TabIndex = 29
        Me.pnl1.Visible = False
        '
        'cmdopen
        '
        Me.cmdopen.Location = New System.Drawing.Point(113, 2)
        Me.cmdopen.Name = "cmdopen"
        Me.cmdopen.Size = New System.Drawing.Size(38, 23)
        Me.cmdopen.TabIndex = 17
        Me.cmdopen.Text = "打开"
        Me.cmdopen.UseVisualStyleBackColor = True
        '
        'txtpwd
        '
        Me.txtpwd.Location = New System.Drawing.Point(3, 3)
        Me.txtpwd.Multiline = False
        Me.txtpwd.Name = "txtpwd"
        Me.txtpwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpwd.Size = New System.Drawing.Size(110, 21)
        Me.txtpwd.TabIndex = 17
        Me.txtpwd.TabStop = False
        '
        'cmdoutput
        '
        Me.cmdoutput.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdoutput.Font = New System.Drawing.Font("宋体", 8.5!)
        Me.cmdoutput.ImageIndex = 9
        Me.cmdoutput.ImageList = Me.ImageList1
        Me.cmdoutput.Location = New System.Drawing.Point(203, 1)
        Me.cmdoutput.Name = "cmdoutput"
        Me.cmdoutput.Size = New System.Drawing.Size(37, 19)
        Me.cmdoutput.TabIndex = 28
        Me.cmdoutput.TabStop = False
        Me.cmdoutput.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdoutput.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "sound_delete.png")
        Me.ImageList1.Images.SetKeyName(1, "Glyph Remove.png")
        Me.ImageList1.Images.SetKeyName(2, "Glyph Add.png")
        Me.ImageList1.Images.SetKeyName(3, "Arrow Right.png")
        Me.ImageList1.Images.SetKeyName(4, "Arrow Left.png")
        Me.ImageList1.Images.SetKeyName(5, "book_32.png")
        Me.ImageList1.Images.SetKeyName(6, "tools_32.png")
        Me.ImageList1.Images.SetKeyName(7, "pencil_delete.png")
        Me.ImageList1.Images.SetKeyName(8, "pencil.png")
        Me.ImageList1.Images.SetKeyName(9, "disk.png")
        Me.ImageList1.Images.SetKeyName(10, "Calendar.png")
        Me.ImageList1.Images.SetKeyName(11, "book_key.png")
        Me.ImageList1.Images.SetKeyName(12, "Arrow Up.png")
        Me.ImageList1.Images.SetKeyName(13, "Arrow Down.png")
        Me.ImageList1.Images.SetKeyName(14, "Computer Off.png")
        Me.ImageList1.Images.SetKeyName(15, "Stop.png")
        '
        'cmdlock
        '
        Me.cmdlock.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdlock.Font = New System.Drawing.Font("宋体", 8.5!)
        Me.cmdlock.ImageIndex = 8
        Me.cmdlock.ImageList = Me.ImageList1
        Me.cmdlock.Location = New System.Drawing.Point(167, 1)
        Me.cmdlock.Name = "cmdlock"
        Me.cmdlock.Size = New System.Drawing.Size(37, 19)
        Me.cmdlock.TabIndex = 28
        Me.cmdlock.TabStop = False
        Me.cmdlock.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdlock.UseVisualStyleBackColor = True
        '
        'cmdright
        '
        Me.cmdright.FlatAppearance.BorderSize = 0
        Me.cmdright.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdright.ImageIndex = 3
        Me.cmdright.ImageList = Me.ImageList1
        Me.cmdright.Location = New System.Drawing.Point(142, 19)
        Me.cmdright.Name = "cmdright"
        Me.cmdright.Size = New System.Drawing.Size(18, 19)
        Me.cmdright.TabIndex = 25
        Me.cmdright.TabStop = False
        Me.cmdright.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdright.UseVisualStyleBackColor = True
        '
        'lblzhuming
        '
        Me.lblzhuming.AutoSize = True
        Me.lblzhuming.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblzhuming.ForeColor = System.Drawing.Color.Black
        Me.lblzhuming.Location = New System.Drawing.Point(3, 39)
        Me.lblzhuming.Name = "lblzhuming"
        Me.lblzhuming.Size = New System.Drawing.Size(41, 12)
        Me.lblzhuming.TabIndex = 27
        Me.lblzhuming.Text = "组名："
        '
        'cmdleft
        '
        Me.cmdleft.FlatAppearance.BorderSize = 0
        Me.cmdleft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdleft.ImageIndex = 4
        Me.cmdleft.ImageList = Me.ImageList1
        Me.cmdleft.Location = New System.Drawing.Point(48, 19)
        Me.cmdleft.Name = "cmdleft"
        Me.cmdleft.Size = New System.Drawing.Size(18, 19)
        Me.cmdleft.TabIndex = 25
        Me.cmdleft.TabStop = False
        Me.cmdleft.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdleft.UseVisualStyleBackColor = True
        '
        'cmdset
        '
        Me.cmdset.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdset.Font = New System.Drawing.Font("宋体", 8.5!)
        Me.cmdset.ImageIndex = 6
        Me.cmdset.ImageList = Me.ImageList1
        Me.cmdset.Location = New System.Drawing.Point(203, 19)
        Me.cmdset.Name = "cmdset"
        Me.cmdset.Size = New System.Drawing.Size(37, 19)
        Me.cmdset.TabIndex = 25
        Me.cmdset.TabStop = False
        Me.cmdset.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdset.UseVisualStyleBackColor = True
        '
        'cmdclass
        '
        Me.cmdclass.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdclass.Font = New System.Drawing.Font("宋体", 8.5!)
        Me.cmdclass.ImageIndex = 5
        Me.cmdclass.ImageList = Me.ImageList1
        Me.cmdclass.Location = New System.Drawing.Point(167, 19)
        Me.cmdclass.Name = "cmdclass"
        Me.cmdclass.Size = New System.Drawing.Size(37, 19)
        Me.cmdclass.TabIndex = 25
        Me.cmdclass.TabStop = False
        Me.cmdclass.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdclass.UseVisualStyleBackColor = True
        '
        'cmdinsertdate
        '
        Me.cmdinsertdate.FlatAppearance.BorderSize = 0
        Me.cmdinsertdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdinsertdate.ImageIndex = 10
        Me.cmdinsertdate.ImageList = Me.ImageList1
        Me.cmdinsertdate.Location = New System.Drawing.Point(140, -1)
        Me.cmdinsertdate.Name = "cmdinsertdate"
        Me.cmdinsertdate.Size = New System.Drawing.Size(18, 19)
        Me.cmdinsertdate.TabIndex = 25
        Me.cmdinsertdate.TabStop = False
        Me.cmdinsertdate.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdinsertdate.UseVisualStyleBackColor = True
        '
        'cmdnoteadd
        '
        Me.cmdnoteadd.FlatAppearance.BorderSize = 0
        Me.cmdnoteadd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdnoteadd.ImageIndex = 2
        Me.cmdnoteadd.ImageList = Me.ImageList1
        Me.cmdnoteadd.Location = New System.Drawing.Point(22, 19)
        Me.cmdnoteadd.Name = "cmdnoteadd"
        Me.cmdnoteadd.Size = New System.Drawing.Size(18, 19)
        Me.cmdnoteadd.TabIndex = 25
        Me.cmdnoteadd.TabStop = False
        Me.cmdnoteadd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdnoteadd.UseVisualStyleBackColor = True
        '
        'cmdnotedel
        '
        Me.cmdnotedel.FlatAppearance.BorderSize = 0
        Me.cmdnotedel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdnotedel.ImageIndex = 1
        Me.cmdnotedel.ImageList = Me.ImageList1
        Me.cmdnotedel.Location = New System.Drawing.Point(3, 19)
        Me.cmdnotedel.Name = "cmdnotedel"
        Me.cmdnotedel.Size = New System.Drawing.Size(18, 19)
        Me.cmdnotedel.TabIndex = 25
        Me.cmdnotedel.TabStop = False
        Me.cmdnotedel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdnotedel.UseVisualStyleBackColor = True
        '
        'txtnotes
        '
        Me.txtnotes.AcceptsReturn = True
        Me.txtnotes.AcceptsTab = True
        Me.txtnotes.BackColor = System.Drawing.Color.White
        Me.txtnotes.Font = New System.Drawing.Font("宋体", 12.0!)
        Me.txtnotes.ForeColor = System.Drawing.Color.Black
        Me.txtnotes.Location = New System.Drawing.Point(3, 52)
        Me.txtnotes.Multiline = True
        Me.txtnotes.Name = "txtnotes"
        Me.txtnotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtnotes.Size = New System.Drawing.Size(238, 209)
        Me.txtnotes.TabIndex = 24
        Me.txtnotes.Text = "示例，你好吗？不好!实在是坏透了！"
        '
        'lblpaixu
        '
        Me.lblpaixu.Location = New System.Drawing.Point(112, 25)
        Me.lblpaixu.Name = "lblpaixu"
        Me.lblpaixu.Size = New System.Drawing.Size(35, 12)
        Me.lblpaixu.TabIndex = 26
        Me.lblpaixu.Text = "/120"
        Me.lblpaixu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.lblstate)
        Me.TabPage1.Controls.Add(Me.lsttask)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.lblact)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.lblmode)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.lbldescription)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(242, 261)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "提醒"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Controls.Add(Me.cmdallnodone)
        Me.TabPage3.Controls.Add(Me.cmdalldone)
        Me.TabPage3.Controls.Add(Me.listhavedone)
        Me.TabPage3.Controls.Add(Me.listnodo)
        Me.TabPage3.Location = New System.Drawing.Point(4, 21)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(242, 261)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "每日必做"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 140)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "已完成"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "待完成"
        '
        'cmdallnodone
        '
        Me.cmdallnodone.ImageIndex = 12
        Me.cmdallnodone.ImageList = Me.ImageList1
        Me.cmdallnodone.Location = New System.Drawing.Point(218, 185)
        Me.cmdallnodone.Name = "cmdallnodone"
        Me.cmdallnodone.Size = New System.Drawing.Size(21, 23)
        Me.cmdallnodone.TabIndex = 17
        Me.cmdallnodone.TabStop = False
        Me.cmdallnodone.UseVisualStyleBackColor = True
        '
        'cmdalldone
        '
        Me.cmdalldone.ImageIndex = 13
        Me.cmdalldone.ImageList = Me.ImageList1
        Me.cmdalldone.Location = New System.Drawing.Point(218, 47)
        Me.cmdalldone.Name = "cmdalldone"
        Me.cmdalldone.Size = New System.Drawing.Size(21, 23)
        Me.cmdalldone.TabIndex = 17
        Me.cmdalldone.TabStop = False
        Me.cmdalldone.UseVisualStyleBackColor = True
        '
        'listhavedone
        '
        Me.listhavedone.ContextMenuStrip = Me.ContextMenuStrip3
        Me.listhavedone.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.listhavedone.FormattingEnabled = True
        Me.listhavedone.ItemHeight = 14
        Me.listhavedone.Location = New System.Drawing.Point(3, 155)
        Me.listhavedone.Name = "listhavedone"
        Me.listhavedone.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.listhavedone.Size = New System.Drawing.Size(210, 102)
        Me.listhavedone.Sorted = True
        Me.listhavedone.TabIndex = 17
        Me.listhavedone.TabStop = False
        '
        'listnodo
        '
        Me.listnodo.ContextMenuStrip = Me.ContextMenuStrip3
        Me.listnodo.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.listnodo.ForeColor = System.Drawing.Color.Blue
        Me.listnodo.FormattingEnabled = True
        Me.listnodo.ItemHeight = 14
        Me.listnodo.Location = New System.Drawing.Point(3, 17)
        Me.listnodo.Name = "listnodo"
        Me.listnodo.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.listnodo.Size = New System.Drawing.Size(210, 116)
        Me.listnodo.Sorted = True
        Me.listnodo.TabIndex = 17
        Me.listnodo.TabStop = False
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.分组0, Me.分组1, Me.分组2, Me.分组3, Me.分组4, Me.分组5, Me.分组6, Me.分组7})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(101, 180)
        '
        '分组0
        '
        Me.分组0.Name = "分组0"
        Me.分组0.Size = New System.Drawing.Size(100, 22)
        Me.分组0.Text = "分组0"
        '
        '分组1
        '
        Me.分组1.Name = "分组1"
        Me.分组1.Size = New System.Drawing.Size(100, 22)
        Me.分组1.Text = "分组1"
        '
        '分组2
        '
        Me.分组2.Name = "分组2"
        Me.分组2.Size = New System.Drawing.Size(100, 22)
        Me.分组2.Text = "分组2"
        '
        '分组3
        '
        Me.分组3.Name = "分组3"
        Me.分组3.Size = New System.Drawing.Size(100, 22)
        Me.分组3.Text = "分组3"
        '
        '分组4
        '
        Me.分组4.Name = "分组4"
        Me.分组4.Size = New System.Drawing.Size(100, 22)
        Me.分组4.Text = "分组4"
        '
        '分组5
        '
        Me.分组5.Name = "分组5"
        Me.分组5.Size = New System.Drawing.Size(100, 22)
        Me.分组5.Text = "分组5"
        '
        '分组6
        '
        Me.分组6.Name = "分组6"
        Me.分组6.Size = New System.Drawing.Size(100, 22)
        Me.分组6.Text = "分组6"
        '
        '分组7
        '
        Me.分组7.Name = "分组7"
        Me.分组7.Size = New System.Drawing.Size(100, 22)
        Me.分组7.Text = "分组7"
        '
        'cmdmute
        '
        Me.cmdmute.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Strikeout, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdmute.ForeColor = System.Drawing.Color.Blue
        Me.cmdmute.ImageIndex = 0
        Me.cmdmute.ImageList = Me.ImageList1
        Me.cmdmute.Location = New System.Drawing.Point(198, 289)
        Me.cmdmute.Name = "cmdmute"
        Me.cmdmute.Size = New System.Drawing.Size(33, 23)
        Me.cmdmute.TabIndex = 16
        Me.cmdmute.TabStop = False
        Me.cmdmute.UseVisualStyleBackColor = True
        '
        'cmdlockscreen
        '
        Me.cmdlockscreen.ImageIndex = 14
        Me.cmdlockscreen.ImageList = Me.ImageList1
        Me.cmdlockscreen.Location = New System.Drawing.Point(231, 289)
        Me.cmdlockscreen.Name = "cmdlockscreen"
        Me.cmdlockscreen.Size = New System.Drawing.Size(33, 23)
        Me.cmdlockscreen.TabIndex = 18
        Me.cmdlockscreen.TabStop = False
        Me.cmdlockscreen.UseVisualStyleBackColor = True
        '
        'cmdshutdown
        '
        Me.cmdshutdown.ImageIndex = 15
        Me.cmdshutdown.ImageList = Me.ImageList1
        Me.cmdshutdown.Location = New System.Drawing.Point(264, 289)
        Me.cmdshutdown.Name = "cmdshutdown"
        Me.cmdshutdown.Size = New System.Drawing.Size(33, 23)
        Me.cmdshutdown.TabIndex = 18
        Me.cmdshutdown.TabStop = False
        Me.cmdshutdown.UseVisualStyleBackColor = True
        '
        'ToolTip2
        '
        Me.ToolTip2.AutoPopDelay = 25000
        Me.ToolTip2.InitialDelay = 500
        Me.ToolTip2.IsBalloon = True
        Me.ToolTip2.ReshowDelay = 100
        '
        'lbljijiang
        '
        Me.lbljijiang.AutoSize = True
        Me.lbljijiang.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.lbljijiang.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbljijiang.ForeColor = System.Drawing.Color.Crimson
        Me.lbljijiang.Location = New System.Drawing.Point(3, 29)
        Me.lbljijiang.Name = "lbljijiang"
        Me.lbljijiang.Size = New System.Drawing.Size(89, 19)
        Me.lbljijiang.TabIndex = 10
        Me.lbljijiang.Text = "第四节课下"
        '
        'wmp1
        '
        Me.wmp1.Enabled = True
        Me.wmp1.Location = New System.Drawing.Point(270, 51)
        Me.wmp1.Name = "wmp1"
        Me.wmp1.OcxState = CType(resources.GetObject("wmp1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmp1.Size = New System.Drawing.Size(75, 10)
        Me.wmp1.TabIndex = 4
        Me.wmp1.Visible = False
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Location = New System.Drawing.Point(0, 137)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(297, 122)
        Me.TabControl2.TabIndex = 17
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.listkebiao)
        Me.TabPage4.Location = New System.Drawing.Point(4, 21)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(289, 97)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "今日课表"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.listfenke)
        Me.TabPage5.Location = New System.Drawing.Point(4, 21)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(289, 97)
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Text = "分科列表"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'listfenke
        '
        Me.listfenke.FormattingEnabled = True
        Me.listfenke.ItemHeight = 12
        Me.listfenke.Location = New System.Drawing.Point(3, 4)
        Me.listfenke.Name = "listfenke"
        Me.listfenke.Size = New System.Drawing.Size(120, 88)
        Me.listfenke.TabIndex = 12
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblzhengjinxing)
        Me.Panel1.Controls.Add(Me.lblyouke2)
        Me.Panel1.Controls.Add(Me.lblyouke1)
        Me.Panel1.Controls.Add(Me.lbljijiang)
        Me.Panel1.Location = New System.Drawing.Point(72, 79)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(225, 50)
        Me.Panel1.TabIndex = 19
        '
        'cmdexpress
        '
        Me.cmdexpress.Location = New System.Drawing.Point(268, 25)
        Me.cmdexpress.Name = "cmdexpress"
        Me.cmdexpress.Size = New System.Drawing.Size(29, 23)
        Me.cmdexpress.TabIndex = 20
        Me.cmdexpress.Text = "<<"
        Me.cmdexpress.UseVisualStyleBackColor = True
        '
        'main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 315)
        Me.Controls.Add(Me.lblzhucetixing)
        Me.Controls.Add(Me.cmdexpress)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.chktishi)
        Me.Controls.Add(Me.lblriqi)
        Me.Controls.Add(Me.cmdlockscreen)
        Me.Controls.Add(Me.cmdtishi)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.txttishi)
        Me.Controls.Add(Me.txtdizhi)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdshutdown)
        Me.Controls.Add(Me.chktixing)
        Me.Controls.Add(Me.wmp1)
        Me.Controls.Add(Me.cmdshengyin)
        Me.Controls.Add(Me.cmdmute)
        Me.Controls.Add(Me.chkshengyin)
        Me.Controls.Add(Me.comtixingtiqian)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblshijian)
        Me.Controls.Add(Me.lbldaojishi)
        Me.Controls.Add(Me.lbldijizhou)
        Me.Controls.Add(Me.lbldanshuang)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "main"
        Me.Opacity = 0.99
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "教师小助手"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.pnl2.ResumeLayout(False)
        Me.pnl2.PerformLayout()
        Me.pnl1.ResumeLayout(False)
        Me.pnl1.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        CType(Me.wmp1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
