<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmcal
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmcal))
        Me.cmdleftparent = New System.Windows.Forms.Button()
        Me.cmdsquar = New System.Windows.Forms.Button()
        Me.cmdlog = New System.Windows.Forms.Button()
        Me.cmdarcsin = New System.Windows.Forms.Button()
        Me.cmdsin = New System.Windows.Forms.Button()
        Me.cmdrightparent = New System.Windows.Forms.Button()
        Me.cmdjiecheng = New System.Windows.Forms.Button()
        Me.cmd10square = New System.Windows.Forms.Button()
        Me.cmdcos = New System.Windows.Forms.Button()
        Me.cmdarccos = New System.Windows.Forms.Button()
        Me.cmdx2fang = New System.Windows.Forms.Button()
        Me.cmdln = New System.Windows.Forms.Button()
        Me.cmdtan = New System.Windows.Forms.Button()
        Me.cmdarctan = New System.Windows.Forms.Button()
        Me.cmdxdaoshu = New System.Windows.Forms.Button()
        Me.cmdedefang = New System.Windows.Forms.Button()
        Me.cmdctg = New System.Windows.Forms.Button()
        Me.cmdarcctg = New System.Windows.Forms.Button()
        Me.cmdchu = New System.Windows.Forms.Button()
        Me.cmdseven = New System.Windows.Forms.Button()
        Me.cmdeight = New System.Windows.Forms.Button()
        Me.cmdnine = New System.Windows.Forms.Button()
        Me.cmdcheng = New System.Windows.Forms.Button()
        Me.cmdfour = New System.Windows.Forms.Button()
        Me.cmdfive = New System.Windows.Forms.Button()
        Me.cmdsix = New System.Windows.Forms.Button()
        Me.cmdjian = New System.Windows.Forms.Button()
        Me.cmdone = New System.Windows.Forms.Button()
        Me.cmdtwo = New System.Windows.Forms.Button()
        Me.cmdthree = New System.Windows.Forms.Button()
        Me.cmdjia = New System.Windows.Forms.Button()
        Me.cmddengyu = New System.Windows.Forms.Button()
        Me.cmdzero = New System.Windows.Forms.Button()
        Me.cmdpoint = New System.Windows.Forms.Button()
        Me.cmdsign = New System.Windows.Forms.Button()
        Me.cmdpi = New System.Windows.Forms.Button()
        Me.txtcal = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.optjiaodu = New System.Windows.Forms.RadioButton()
        Me.opthudu = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdclear = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdleftparent
        '
        Me.cmdleftparent.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdleftparent.Location = New System.Drawing.Point(12, 76)
        Me.cmdleftparent.Name = "cmdleftparent"
        Me.cmdleftparent.Size = New System.Drawing.Size(42, 31)
        Me.cmdleftparent.TabIndex = 1
        Me.cmdleftparent.TabStop = False
        Me.cmdleftparent.Text = "("
        Me.cmdleftparent.UseVisualStyleBackColor = True
        '
        'cmdsquar
        '
        Me.cmdsquar.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdsquar.Location = New System.Drawing.Point(54, 76)
        Me.cmdsquar.Name = "cmdsquar"
        Me.cmdsquar.Size = New System.Drawing.Size(57, 31)
        Me.cmdsquar.TabIndex = 1
        Me.cmdsquar.TabStop = False
        Me.cmdsquar.Text = "sqr()"
        Me.cmdsquar.UseVisualStyleBackColor = True
        '
        'cmdlog
        '
        Me.cmdlog.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdlog.Location = New System.Drawing.Point(111, 76)
        Me.cmdlog.Name = "cmdlog"
        Me.cmdlog.Size = New System.Drawing.Size(65, 31)
        Me.cmdlog.TabIndex = 1
        Me.cmdlog.TabStop = False
        Me.cmdlog.Text = "log(,)"
        Me.cmdlog.UseVisualStyleBackColor = True
        '
        'cmdarcsin
        '
        Me.cmdarcsin.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdarcsin.Location = New System.Drawing.Point(233, 76)
        Me.cmdarcsin.Name = "cmdarcsin"
        Me.cmdarcsin.Size = New System.Drawing.Size(64, 31)
        Me.cmdarcsin.TabIndex = 1
        Me.cmdarcsin.TabStop = False
        Me.cmdarcsin.Text = "asin()"
        Me.cmdarcsin.UseVisualStyleBackColor = True
        '
        'cmdsin
        '
        Me.cmdsin.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdsin.Location = New System.Drawing.Point(176, 76)
        Me.cmdsin.Name = "cmdsin"
        Me.cmdsin.Size = New System.Drawing.Size(57, 31)
        Me.cmdsin.TabIndex = 1
        Me.cmdsin.TabStop = False
        Me.cmdsin.Text = "sin()"
        Me.cmdsin.UseVisualStyleBackColor = True
        '
        'cmdrightparent
        '
        Me.cmdrightparent.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdrightparent.Location = New System.Drawing.Point(12, 106)
        Me.cmdrightparent.Name = "cmdrightparent"
        Me.cmdrightparent.Size = New System.Drawing.Size(42, 31)
        Me.cmdrightparent.TabIndex = 1
        Me.cmdrightparent.TabStop = False
        Me.cmdrightparent.Text = ")"
        Me.cmdrightparent.UseVisualStyleBackColor = True
        '
        'cmdjiecheng
        '
        Me.cmdjiecheng.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdjiecheng.Location = New System.Drawing.Point(12, 136)
        Me.cmdjiecheng.Name = "cmdjiecheng"
        Me.cmdjiecheng.Size = New System.Drawing.Size(42, 31)
        Me.cmdjiecheng.TabIndex = 1
        Me.cmdjiecheng.TabStop = False
        Me.cmdjiecheng.Text = "!"
        Me.cmdjiecheng.UseVisualStyleBackColor = True
        '
        'cmd10square
        '
        Me.cmd10square.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmd10square.Location = New System.Drawing.Point(61, 106)
        Me.cmd10square.Name = "cmd10square"
        Me.cmd10square.Size = New System.Drawing.Size(42, 31)
        Me.cmd10square.TabIndex = 1
        Me.cmd10square.TabStop = False
        Me.cmd10square.Text = "^2"
        Me.cmd10square.UseVisualStyleBackColor = True
        '
        'cmdcos
        '
        Me.cmdcos.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdcos.Location = New System.Drawing.Point(176, 106)
        Me.cmdcos.Name = "cmdcos"
        Me.cmdcos.Size = New System.Drawing.Size(57, 31)
        Me.cmdcos.TabIndex = 1
        Me.cmdcos.TabStop = False
        Me.cmdcos.Text = "cos()"
        Me.cmdcos.UseVisualStyleBackColor = True
        '
        'cmdarccos
        '
        Me.cmdarccos.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdarccos.Location = New System.Drawing.Point(233, 106)
        Me.cmdarccos.Name = "cmdarccos"
        Me.cmdarccos.Size = New System.Drawing.Size(64, 31)
        Me.cmdarccos.TabIndex = 1
        Me.cmdarccos.TabStop = False
        Me.cmdarccos.Text = "acos()"
        Me.cmdarccos.UseVisualStyleBackColor = True
        '
        'cmdx2fang
        '
        Me.cmdx2fang.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdx2fang.Location = New System.Drawing.Point(12, 167)
        Me.cmdx2fang.Name = "cmdx2fang"
        Me.cmdx2fang.Size = New System.Drawing.Size(42, 31)
        Me.cmdx2fang.TabIndex = 1
        Me.cmdx2fang.TabStop = False
        Me.cmdx2fang.Text = "^"
        Me.cmdx2fang.UseVisualStyleBackColor = True
        '
        'cmdln
        '
        Me.cmdln.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdln.Location = New System.Drawing.Point(115, 136)
        Me.cmdln.Name = "cmdln"
        Me.cmdln.Size = New System.Drawing.Size(57, 31)
        Me.cmdln.TabIndex = 1
        Me.cmdln.TabStop = False
        Me.cmdln.Text = "ln()"
        Me.cmdln.UseVisualStyleBackColor = True
        '
        'cmdtan
        '
        Me.cmdtan.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdtan.Location = New System.Drawing.Point(176, 136)
        Me.cmdtan.Name = "cmdtan"
        Me.cmdtan.Size = New System.Drawing.Size(57, 31)
        Me.cmdtan.TabIndex = 1
        Me.cmdtan.TabStop = False
        Me.cmdtan.Text = "tan()"
        Me.cmdtan.UseVisualStyleBackColor = True
        '
        'cmdarctan
        '
        Me.cmdarctan.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdarctan.Location = New System.Drawing.Point(233, 136)
        Me.cmdarctan.Name = "cmdarctan"
        Me.cmdarctan.Size = New System.Drawing.Size(64, 31)
        Me.cmdarctan.TabIndex = 1
        Me.cmdarctan.TabStop = False
        Me.cmdarctan.Text = "atan()"
        Me.cmdarctan.UseVisualStyleBackColor = True
        '
        'cmdxdaoshu
        '
        Me.cmdxdaoshu.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdxdaoshu.Location = New System.Drawing.Point(61, 136)
        Me.cmdxdaoshu.Name = "cmdxdaoshu"
        Me.cmdxdaoshu.Size = New System.Drawing.Size(42, 31)
        Me.cmdxdaoshu.TabIndex = 1
        Me.cmdxdaoshu.TabStop = False
        Me.cmdxdaoshu.Text = "^-1"
        Me.cmdxdaoshu.UseVisualStyleBackColor = True
        '
        'cmdedefang
        '
        Me.cmdedefang.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdedefang.Location = New System.Drawing.Point(141, 166)
        Me.cmdedefang.Name = "cmdedefang"
        Me.cmdedefang.Size = New System.Drawing.Size(32, 31)
        Me.cmdedefang.TabIndex = 1
        Me.cmdedefang.TabStop = False
        Me.cmdedefang.Text = "e"
        Me.cmdedefang.UseVisualStyleBackColor = True
        '
        'cmdctg
        '
        Me.cmdctg.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdctg.Location = New System.Drawing.Point(176, 166)
        Me.cmdctg.Name = "cmdctg"
        Me.cmdctg.Size = New System.Drawing.Size(57, 31)
        Me.cmdctg.TabIndex = 1
        Me.cmdctg.TabStop = False
        Me.cmdctg.Text = "cot()"
        Me.cmdctg.UseVisualStyleBackColor = True
        '
        'cmdarcctg
        '
        Me.cmdarcctg.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdarcctg.Location = New System.Drawing.Point(233, 166)
        Me.cmdarcctg.Name = "cmdarcctg"
        Me.cmdarcctg.Size = New System.Drawing.Size(64, 31)
        Me.cmdarcctg.TabIndex = 1
        Me.cmdarcctg.TabStop = False
        Me.cmdarcctg.Text = "acot()"
        Me.cmdarcctg.UseVisualStyleBackColor = True
        '
        'cmdchu
        '
        Me.cmdchu.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdchu.Location = New System.Drawing.Point(314, 76)
        Me.cmdchu.Name = "cmdchu"
        Me.cmdchu.Size = New System.Drawing.Size(30, 30)
        Me.cmdchu.TabIndex = 1
        Me.cmdchu.TabStop = False
        Me.cmdchu.Text = "/"
        Me.cmdchu.UseVisualStyleBackColor = True
        '
        'cmdseven
        '
        Me.cmdseven.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdseven.Location = New System.Drawing.Point(345, 76)
        Me.cmdseven.Name = "cmdseven"
        Me.cmdseven.Size = New System.Drawing.Size(30, 30)
        Me.cmdseven.TabIndex = 1
        Me.cmdseven.TabStop = False
        Me.cmdseven.Text = "7"
        Me.cmdseven.UseVisualStyleBackColor = True
        '
        'cmdeight
        '
        Me.cmdeight.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdeight.Location = New System.Drawing.Point(376, 76)
        Me.cmdeight.Name = "cmdeight"
        Me.cmdeight.Size = New System.Drawing.Size(30, 30)
        Me.cmdeight.TabIndex = 1
        Me.cmdeight.TabStop = False
        Me.cmdeight.Text = "8"
        Me.cmdeight.UseVisualStyleBackColor = True
        '
        'cmdnine
        '
        Me.cmdnine.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdnine.Location = New System.Drawing.Point(407, 76)
        Me.cmdnine.Name = "cmdnine"
        Me.cmdnine.Size = New System.Drawing.Size(30, 30)
        Me.cmdnine.TabIndex = 1
        Me.cmdnine.TabStop = False
        Me.cmdnine.Text = "9"
        Me.cmdnine.UseVisualStyleBackColor = True
        '
        'cmdcheng
        '
        Me.cmdcheng.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdcheng.Location = New System.Drawing.Point(314, 106)
        Me.cmdcheng.Name = "cmdcheng"
        Me.cmdcheng.Size = New System.Drawing.Size(30, 30)
        Me.cmdcheng.TabIndex = 1
        Me.cmdcheng.TabStop = False
        Me.cmdcheng.Text = "*"
        Me.cmdcheng.UseVisualStyleBackColor = True
        '
        'cmdfour
        '
        Me.cmdfour.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdfour.Location = New System.Drawing.Point(345, 106)
        Me.cmdfour.Name = "cmdfour"
        Me.cmdfour.Size = New System.Drawing.Size(30, 30)
        Me.cmdfour.TabIndex = 1
        Me.cmdfour.TabStop = False
        Me.cmdfour.Text = "4"
        Me.cmdfour.UseVisualStyleBackColor = True
        '
        'cmdfive
        '
        Me.cmdfive.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdfive.Location = New System.Drawing.Point(376, 106)
        Me.cmdfive.Name = "cmdfive"
        Me.cmdfive.Size = New System.Drawing.Size(30, 30)
        Me.cmdfive.TabIndex = 1
        Me.cmdfive.TabStop = False
        Me.cmdfive.Text = "5"
        Me.cmdfive.UseVisualStyleBackColor = True
        '
        'cmdsix
        '
        Me.cmdsix.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdsix.Location = New System.Drawing.Point(407, 106)
        Me.cmdsix.Name = "cmdsix"
        Me.cmdsix.Size = New System.Drawing.Size(30, 30)
        Me.cmdsix.TabIndex = 1
        Me.cmdsix.TabStop = False
        Me.cmdsix.Text = "6"
        Me.cmdsix.UseVisualStyleBackColor = True
        '
        'cmdjian
        '
        Me.cmdjian.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdjian.Location = New System.Drawing.Point(314, 136)
        Me.cmdjian.Name = "cmdjian"
        Me.cmdjian.Size = New System.Drawing.Size(30, 30)
        Me.cmdjian.TabIndex = 1
        Me.cmdjian.TabStop = False
        Me.cmdjian.Text = "-"
        Me.cmdjian.UseVisualStyleBackColor = True
        '
        'cmdone
        '
        Me.cmdone.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdone.Location = New System.Drawing.Point(345, 136)
        Me.cmdone.Name = "cmdone"
        Me.cmdone.Size = New System.Drawing.Size(30, 30)
        Me.cmdone.TabIndex = 1
        Me.cmdone.TabStop = False
        Me.cmdone.Text = "1"
        Me.cmdone.UseVisualStyleBackColor = True
        '
        'cmdtwo
        '
        Me.cmdtwo.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdtwo.Location = New System.Drawing.Point(376, 136)
        Me.cmdtwo.Name = "cmdtwo"
        Me.cmdtwo.Size = New System.Drawing.Size(30, 30)
        Me.cmdtwo.TabIndex = 1
        Me.cmdtwo.TabStop = False
        Me.cmdtwo.Text = "2"
        Me.cmdtwo.UseVisualStyleBackColor = True
        '
        'cmdthree
        '
        Me.cmdthree.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdthree.Location = New System.Drawing.Point(407, 136)
        Me.cmdthree.Name = "cmdthree"
        Me.cmdthree.Size = New System.Drawing.Size(30, 30)
        Me.cmdthree.TabIndex = 1
        Me.cmdthree.TabStop = False
        Me.cmdthree.Text = "3"
        Me.cmdthree.UseVisualStyleBackColor = True
        '
        'cmdjia
        '
        Me.cmdjia.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdjia.Location = New System.Drawing.Point(314, 166)
        Me.cmdjia.Name = "cmdjia"
        Me.cmdjia.Size = New System.Drawing.Size(30, 30)
        Me.cmdjia.TabIndex = 1
        Me.cmdjia.TabStop = False
        Me.cmdjia.Text = "+"
        Me.cmdjia.UseVisualStyleBackColor = True
        '
        'cmddengyu
        '
        Me.cmddengyu.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmddengyu.ForeColor = System.Drawing.Color.Red
        Me.cmddengyu.Location = New System.Drawing.Point(345, 167)
        Me.cmddengyu.Name = "cmddengyu"
        Me.cmddengyu.Size = New System.Drawing.Size(30, 30)
        Me.cmddengyu.TabIndex = 1
        Me.cmddengyu.TabStop = False
        Me.cmddengyu.Text = "＝"
        Me.cmddengyu.UseVisualStyleBackColor = True
        '
        'cmdzero
        '
        Me.cmdzero.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdzero.Location = New System.Drawing.Point(376, 166)
        Me.cmdzero.Name = "cmdzero"
        Me.cmdzero.Size = New System.Drawing.Size(30, 30)
        Me.cmdzero.TabIndex = 1
        Me.cmdzero.TabStop = False
        Me.cmdzero.Text = "0"
        Me.cmdzero.UseVisualStyleBackColor = True
        '
        'cmdpoint
        '
        Me.cmdpoint.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdpoint.Location = New System.Drawing.Point(407, 166)
        Me.cmdpoint.Name = "cmdpoint"
        Me.cmdpoint.Size = New System.Drawing.Size(30, 30)
        Me.cmdpoint.TabIndex = 1
        Me.cmdpoint.TabStop = False
        Me.cmdpoint.Text = "."
        Me.cmdpoint.UseVisualStyleBackColor = True
        '
        'cmdsign
        '
        Me.cmdsign.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdsign.Location = New System.Drawing.Point(70, 167)
        Me.cmdsign.Name = "cmdsign"
        Me.cmdsign.Size = New System.Drawing.Size(30, 30)
        Me.cmdsign.TabIndex = 1
        Me.cmdsign.TabStop = False
        Me.cmdsign.Text = ","
        Me.cmdsign.UseVisualStyleBackColor = True
        '
        'cmdpi
        '
        Me.cmdpi.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdpi.Location = New System.Drawing.Point(106, 166)
        Me.cmdpi.Name = "cmdpi"
        Me.cmdpi.Size = New System.Drawing.Size(32, 31)
        Me.cmdpi.TabIndex = 1
        Me.cmdpi.TabStop = False
        Me.cmdpi.Text = "pi"
        Me.cmdpi.UseVisualStyleBackColor = True
        '
        'txtcal
        '
        Me.txtcal.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtcal.Location = New System.Drawing.Point(2, 42)
        Me.txtcal.Name = "txtcal"
        Me.txtcal.Size = New System.Drawing.Size(442, 29)
        Me.txtcal.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(446, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 21)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "使用说明："
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button1.Location = New System.Drawing.Point(115, 106)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(57, 31)
        Me.Button1.TabIndex = 1
        Me.Button1.TabStop = False
        Me.Button1.Text = "lg()"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(450, 31)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(313, 353)
        Me.TextBox1.TabIndex = 5
        Me.TextBox1.TabStop = False
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(12, 272)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(425, 112)
        Me.ListBox1.TabIndex = 6
        Me.ListBox1.TabStop = False
        '
        'optjiaodu
        '
        Me.optjiaodu.AutoSize = True
        Me.optjiaodu.Location = New System.Drawing.Point(4, 15)
        Me.optjiaodu.Name = "optjiaodu"
        Me.optjiaodu.Size = New System.Drawing.Size(47, 16)
        Me.optjiaodu.TabIndex = 7
        Me.optjiaodu.Text = "角度"
        Me.optjiaodu.UseVisualStyleBackColor = True
        '
        'opthudu
        '
        Me.opthudu.AutoSize = True
        Me.opthudu.Location = New System.Drawing.Point(57, 15)
        Me.opthudu.Name = "opthudu"
        Me.opthudu.Size = New System.Drawing.Size(47, 16)
        Me.opthudu.TabIndex = 8
        Me.opthudu.Text = "弧度"
        Me.opthudu.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.opthudu)
        Me.GroupBox1.Controls.Add(Me.optjiaodu)
        Me.GroupBox1.Location = New System.Drawing.Point(176, -1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(110, 37)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        '
        'cmdclear
        '
        Me.cmdclear.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdclear.Location = New System.Drawing.Point(345, 15)
        Me.cmdclear.Name = "cmdclear"
        Me.cmdclear.Size = New System.Drawing.Size(52, 21)
        Me.cmdclear.TabIndex = 1
        Me.cmdclear.TabStop = False
        Me.cmdclear.Text = "清空"
        Me.cmdclear.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button2.Location = New System.Drawing.Point(12, 227)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(30, 30)
        Me.Button2.TabIndex = 1
        Me.Button2.TabStop = False
        Me.Button2.Text = "["
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button3.Location = New System.Drawing.Point(41, 227)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(30, 30)
        Me.Button3.TabIndex = 1
        Me.Button3.TabStop = False
        Me.Button3.Text = "]"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button4.Location = New System.Drawing.Point(12, 197)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(42, 31)
        Me.Button4.TabIndex = 1
        Me.Button4.TabStop = False
        Me.Button4.Text = " -> "
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button5.Location = New System.Drawing.Point(54, 197)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(49, 31)
        Me.Button5.TabIndex = 1
        Me.Button5.TabStop = False
        Me.Button5.Text = "kmph"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button6.Location = New System.Drawing.Point(103, 197)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(43, 31)
        Me.Button6.TabIndex = 1
        Me.Button6.TabStop = False
        Me.Button6.Text = "mps"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'frmcal
        '
        Me.AcceptButton = Me.cmddengyu
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(769, 390)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtcal)
        Me.Controls.Add(Me.cmdarcctg)
        Me.Controls.Add(Me.cmdctg)
        Me.Controls.Add(Me.cmdarctan)
        Me.Controls.Add(Me.cmdtan)
        Me.Controls.Add(Me.cmdarccos)
        Me.Controls.Add(Me.cmdedefang)
        Me.Controls.Add(Me.cmdcos)
        Me.Controls.Add(Me.cmdln)
        Me.Controls.Add(Me.cmdclear)
        Me.Controls.Add(Me.cmdarcsin)
        Me.Controls.Add(Me.cmdxdaoshu)
        Me.Controls.Add(Me.cmd10square)
        Me.Controls.Add(Me.cmdx2fang)
        Me.Controls.Add(Me.cmdsin)
        Me.Controls.Add(Me.cmdpi)
        Me.Controls.Add(Me.cmdjiecheng)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdlog)
        Me.Controls.Add(Me.cmdrightparent)
        Me.Controls.Add(Me.cmdsquar)
        Me.Controls.Add(Me.cmdpoint)
        Me.Controls.Add(Me.cmdzero)
        Me.Controls.Add(Me.cmdthree)
        Me.Controls.Add(Me.cmdtwo)
        Me.Controls.Add(Me.cmdsix)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cmdsign)
        Me.Controls.Add(Me.cmddengyu)
        Me.Controls.Add(Me.cmdfive)
        Me.Controls.Add(Me.cmdone)
        Me.Controls.Add(Me.cmdnine)
        Me.Controls.Add(Me.cmdjia)
        Me.Controls.Add(Me.cmdfour)
        Me.Controls.Add(Me.cmdjian)
        Me.Controls.Add(Me.cmdeight)
        Me.Controls.Add(Me.cmdcheng)
        Me.Controls.Add(Me.cmdseven)
        Me.Controls.Add(Me.cmdchu)
        Me.Controls.Add(Me.cmdleftparent)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmcal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "计算器"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdleftparent As System.Windows.Forms.Button
    Friend WithEvents cmdsquar As System.Windows.Forms.Button
    Friend WithEvents cmdlog As System.Windows.Forms.Button
    Friend WithEvents cmdarcsin As System.Windows.Forms.Button
    Friend WithEvents cmdsin As System.Windows.Forms.Button
    Friend WithEvents cmdrightparent As System.Windows.Forms.Button
    Friend WithEvents cmdjiecheng As System.Windows.Forms.Button
    Friend WithEvents cmd10square As System.Windows.Forms.Button
    Friend WithEvents cmdcos As System.Windows.Forms.Button
    Friend WithEvents cmdarccos As System.Windows.Forms.Button
    Friend WithEvents cmdx2fang As System.Windows.Forms.Button
    Friend WithEvents cmdln As System.Windows.Forms.Button
    Friend WithEvents cmdtan As System.Windows.Forms.Button
    Friend WithEvents cmdarctan As System.Windows.Forms.Button
    Friend WithEvents cmdxdaoshu As System.Windows.Forms.Button
    Friend WithEvents cmdedefang As System.Windows.Forms.Button
    Friend WithEvents cmdctg As System.Windows.Forms.Button
    Friend WithEvents cmdarcctg As System.Windows.Forms.Button
    Friend WithEvents cmdchu As System.Windows.Forms.Button
    Friend WithEvents cmdseven As System.Windows.Forms.Button
    Friend WithEvents cmdeight As System.Windows.Forms.Button
    Friend WithEvents cmdnine As System.Windows.Forms.Button
    Friend WithEvents cmdcheng As System.Windows.Forms.Button
    Friend WithEvents cmdfour As System.Windows.Forms.Button
    Friend WithEvents cmdfive As System.Windows.Forms.Button
    Friend WithEvents cmdsix As System.Windows.Forms.Button
    Friend WithEvents cmdjian As System.Windows.Forms.Button
    Friend WithEvents cmdone As System.Windows.Forms.Button
    Friend WithEvents cmdtwo As System.Windows.Forms.Button
    Friend WithEvents cmdthree As System.Windows.Forms.Button
    Friend WithEvents cmdjia As System.Windows.Forms.Button
    Friend WithEvents cmddengyu As System.Windows.Forms.Button
    Friend WithEvents cmdzero As System.Windows.Forms.Button
    Friend WithEvents cmdpoint As System.Windows.Forms.Button
    Friend WithEvents cmdsign As System.Windows.Forms.Button
    Friend WithEvents cmdpi As System.Windows.Forms.Button
    Friend WithEvents txtcal As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents optjiaodu As System.Windows.Forms.RadioButton
    Friend WithEvents opthudu As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdclear As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
End Class
