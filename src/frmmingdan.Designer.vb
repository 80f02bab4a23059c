<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmmingdan
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmmingdan))
        Me.grpdaoru = New System.Windows.Forms.GroupBox()
        Me.list1banji = New System.Windows.Forms.ListBox()
        Me.cmd1daochu = New System.Windows.Forms.Button()
        Me.cmddaoru = New System.Windows.Forms.Button()
        Me.delbanji = New System.Windows.Forms.Button()
        Me.combnianji = New System.Windows.Forms.ComboBox()
        Me.txtbanji = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdalter = New System.Windows.Forms.Button()
        Me.cmddel = New System.Windows.Forms.Button()
        Me.cmdadd = New System.Windows.Forms.Button()
        Me.listxuesheng = New System.Windows.Forms.ListBox()
        Me.txtshou = New System.Windows.Forms.TextBox()
        Me.grpxiugai = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.comxianshi = New System.Windows.Forms.ComboBox()
        Me.cmd1qingkong = New System.Windows.Forms.Button()
        Me.cmdend = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmd4yasuo = New System.Windows.Forms.Button()
        Me.cmd4huifu = New System.Windows.Forms.Button()
        Me.cmd4beifen = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.grpdaoru.SuspendLayout()
        Me.grpxiugai.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpdaoru
        '
        Me.grpdaoru.Controls.Add(Me.list1banji)
        Me.grpdaoru.Controls.Add(Me.cmd1daochu)
        Me.grpdaoru.Controls.Add(Me.cmddaoru)
        Me.grpdaoru.Controls.Add(Me.delbanji)
        Me.grpdaoru.Controls.Add(Me.combnianji)
        Me.grpdaoru.Controls.Add(Me.txtbanji)
        Me.grpdaoru.Controls.Add(Me.Label1)
        Me.grpdaoru.Location = New System.Drawing.Point(12, 12)
        Me.grpdaoru.Name = "grpdaoru"
        Me.grpdaoru.Size = New System.Drawing.Size(278, 116)
        Me.grpdaoru.TabIndex = 60
        Me.grpdaoru.TabStop = False
        Me.grpdaoru.Text = "班级导入及导出"
        '
        'list1banji
        '
        Me.list1banji.FormattingEnabled = True
        Me.list1banji.ItemHeight = 12
        Me.list1banji.Location = New System.Drawing.Point(6, 17)
        Me.list1banji.Name = "list1banji"
        Me.list1banji.Size = New System.Drawing.Size(120, 88)
        Me.list1banji.TabIndex = 60
        Me.list1banji.TabStop = False
        '
        'cmd1daochu
        '
        Me.cmd1daochu.Location = New System.Drawing.Point(132, 53)
        Me.cmd1daochu.Name = "cmd1daochu"
        Me.cmd1daochu.Size = New System.Drawing.Size(75, 23)
        Me.cmd1daochu.TabIndex = 67
        Me.cmd1daochu.TabStop = False
        Me.cmd1daochu.Text = "导出"
        Me.cmd1daochu.UseVisualStyleBackColor = True
        '
        'cmddaoru
        '
        Me.cmddaoru.Enabled = False
        Me.cmddaoru.Location = New System.Drawing.Point(233, 17)
        Me.cmddaoru.Name = "cmddaoru"
        Me.cmddaoru.Size = New System.Drawing.Size(38, 23)
        Me.cmddaoru.TabIndex = 56
        Me.cmddaoru.TabStop = False
        Me.cmddaoru.Text = "导入"
        Me.cmddaoru.UseVisualStyleBackColor = True
        '
        'delbanji
        '
        Me.delbanji.ForeColor = System.Drawing.Color.Red
        Me.delbanji.Location = New System.Drawing.Point(132, 82)
        Me.delbanji.Name = "delbanji"
        Me.delbanji.Size = New System.Drawing.Size(75, 23)
        Me.delbanji.TabIndex = 58
        Me.delbanji.TabStop = False
        Me.delbanji.Text = "删除该班级"
        Me.delbanji.UseVisualStyleBackColor = True
        '
        'combnianji
        '
        Me.combnianji.FormattingEnabled = True
        Me.combnianji.Items.AddRange(New Object() {"小一", "小二", "初一", "初二", "初三", "高一", "高二", "高三"})
        Me.combnianji.Location = New System.Drawing.Point(128, 18)
        Me.combnianji.MaxLength = 2
        Me.combnianji.Name = "combnianji"
        Me.combnianji.Size = New System.Drawing.Size(55, 20)
        Me.combnianji.TabIndex = 54
        Me.combnianji.TabStop = False
        '
        'txtbanji
        '
        Me.txtbanji.Location = New System.Drawing.Point(182, 18)
        Me.txtbanji.Name = "txtbanji"
        Me.txtbanji.Size = New System.Drawing.Size(32, 21)
        Me.txtbanji.TabIndex = 55
        Me.txtbanji.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(214, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 57
        Me.Label1.Text = "班"
        '
        'cmdalter
        '
        Me.cmdalter.ForeColor = System.Drawing.Color.Black
        Me.cmdalter.Location = New System.Drawing.Point(81, 138)
        Me.cmdalter.Name = "cmdalter"
        Me.cmdalter.Size = New System.Drawing.Size(67, 23)
        Me.cmdalter.TabIndex = 65
        Me.cmdalter.TabStop = False
        Me.cmdalter.Text = "修改"
        Me.cmdalter.UseVisualStyleBackColor = True
        '
        'cmddel
        '
        Me.cmddel.ForeColor = System.Drawing.Color.Red
        Me.cmddel.Location = New System.Drawing.Point(81, 167)
        Me.cmddel.Name = "cmddel"
        Me.cmddel.Size = New System.Drawing.Size(67, 23)
        Me.cmddel.TabIndex = 64
        Me.cmddel.TabStop = False
        Me.cmddel.Text = "删除"
        Me.cmddel.UseVisualStyleBackColor = True
        '
        'cmdadd
        '
        Me.cmdadd.Location = New System.Drawing.Point(81, 109)
        Me.cmdadd.Name = "cmdadd"
        Me.cmdadd.Size = New System.Drawing.Size(67, 23)
        Me.cmdadd.TabIndex = 63
        Me.cmdadd.TabStop = False
        Me.cmdadd.Text = "添加"
        Me.cmdadd.UseVisualStyleBackColor = True
        '
        'listxuesheng
        '
        Me.listxuesheng.FormattingEnabled = True
        Me.listxuesheng.ItemHeight = 12
        Me.listxuesheng.Location = New System.Drawing.Point(6, 32)
        Me.listxuesheng.Name = "listxuesheng"
        Me.listxuesheng.Size = New System.Drawing.Size(69, 232)
        Me.listxuesheng.TabIndex = 62
        Me.listxuesheng.TabStop = False
        '
        'txtshou
        '
        Me.txtshou.Location = New System.Drawing.Point(81, 82)
        Me.txtshou.Multiline = True
        Me.txtshou.Name = "txtshou"
        Me.txtshou.Size = New System.Drawing.Size(67, 21)
        Me.txtshou.TabIndex = 61
        '
        'grpxiugai
        '
        Me.grpxiugai.Controls.Add(Me.Label2)
        Me.grpxiugai.Controls.Add(Me.cmdadd)
        Me.grpxiugai.Controls.Add(Me.cmdalter)
        Me.grpxiugai.Controls.Add(Me.txtshou)
        Me.grpxiugai.Controls.Add(Me.cmddel)
        Me.grpxiugai.Controls.Add(Me.listxuesheng)
        Me.grpxiugai.Location = New System.Drawing.Point(301, 12)
        Me.grpxiugai.Name = "grpxiugai"
        Me.grpxiugai.Size = New System.Drawing.Size(154, 273)
        Me.grpxiugai.TabIndex = 66
        Me.grpxiugai.TabStop = False
        Me.grpxiugai.Text = "学生名单操作"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 66
        Me.Label2.Text = "Label2"
        '
        'comxianshi
        '
        Me.comxianshi.FormattingEnabled = True
        Me.comxianshi.Items.AddRange(New Object() {"只显示在校", "只显示离校", "显示全部"})
        Me.comxianshi.Location = New System.Drawing.Point(15, 56)
        Me.comxianshi.Name = "comxianshi"
        Me.comxianshi.Size = New System.Drawing.Size(101, 20)
        Me.comxianshi.TabIndex = 68
        '
        'cmd1qingkong
        '
        Me.cmd1qingkong.ForeColor = System.Drawing.Color.Red
        Me.cmd1qingkong.Location = New System.Drawing.Point(15, 20)
        Me.cmd1qingkong.Name = "cmd1qingkong"
        Me.cmd1qingkong.Size = New System.Drawing.Size(101, 23)
        Me.cmd1qingkong.TabIndex = 68
        Me.cmd1qingkong.TabStop = False
        Me.cmd1qingkong.Text = "重新记录"
        Me.cmd1qingkong.UseVisualStyleBackColor = True
        '
        'cmdend
        '
        Me.cmdend.Location = New System.Drawing.Point(186, 257)
        Me.cmdend.Name = "cmdend"
        Me.cmdend.Size = New System.Drawing.Size(84, 23)
        Me.cmdend.TabIndex = 69
        Me.cmdend.Text = "返回主界面"
        Me.cmdend.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmd4yasuo)
        Me.GroupBox2.Controls.Add(Me.cmd4huifu)
        Me.GroupBox2.Controls.Add(Me.cmd4beifen)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 134)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(96, 120)
        Me.GroupBox2.TabIndex = 71
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "数据库操作"
        '
        'cmd4yasuo
        '
        Me.cmd4yasuo.Location = New System.Drawing.Point(11, 82)
        Me.cmd4yasuo.Name = "cmd4yasuo"
        Me.cmd4yasuo.Size = New System.Drawing.Size(75, 23)
        Me.cmd4yasuo.TabIndex = 0
        Me.cmd4yasuo.TabStop = False
        Me.cmd4yasuo.Text = "压缩"
        Me.cmd4yasuo.UseVisualStyleBackColor = True
        '
        'cmd4huifu
        '
        Me.cmd4huifu.Location = New System.Drawing.Point(11, 53)
        Me.cmd4huifu.Name = "cmd4huifu"
        Me.cmd4huifu.Size = New System.Drawing.Size(75, 23)
        Me.cmd4huifu.TabIndex = 0
        Me.cmd4huifu.TabStop = False
        Me.cmd4huifu.Text = "恢复"
        Me.cmd4huifu.UseVisualStyleBackColor = True
        '
        'cmd4beifen
        '
        Me.cmd4beifen.Location = New System.Drawing.Point(11, 24)
        Me.cmd4beifen.Name = "cmd4beifen"
        Me.cmd4beifen.Size = New System.Drawing.Size(75, 23)
        Me.cmd4beifen.TabIndex = 0
        Me.cmd4beifen.TabStop = False
        Me.cmd4beifen.Text = "备份"
        Me.cmd4beifen.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmd1qingkong)
        Me.GroupBox4.Controls.Add(Me.comxianshi)
        Me.GroupBox4.Location = New System.Drawing.Point(140, 134)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(131, 93)
        Me.GroupBox4.TabIndex = 74
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "其他操作"
        '
        'frmmingdan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(457, 292)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdend)
        Me.Controls.Add(Me.grpxiugai)
        Me.Controls.Add(Me.grpdaoru)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmmingdan"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "班级信息"
        Me.grpdaoru.ResumeLayout(False)
        Me.grpdaoru.PerformLayout()
        Me.grpxiugai.ResumeLayout(False)
        Me.grpxiugai.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpdaoru As System.Windows.Forms.GroupBox
    Friend WithEvents list1banji As System.Windows.Forms.ListBox
    Friend WithEvents cmddaoru As System.Windows.Forms.Button
    Friend WithEvents delbanji As System.Windows.Forms.Button
    Friend WithEvents combnianji As System.Windows.Forms.ComboBox
    Friend WithEvents txtbanji As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdalter As System.Windows.Forms.Button
    Friend WithEvents cmddel As System.Windows.Forms.Button
    Friend WithEvents cmdadd As System.Windows.Forms.Button
    Friend WithEvents listxuesheng As System.Windows.Forms.ListBox
    Friend WithEvents txtshou As System.Windows.Forms.TextBox
    Friend WithEvents grpxiugai As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmd1daochu As System.Windows.Forms.Button
    Friend WithEvents cmd1qingkong As System.Windows.Forms.Button
    Friend WithEvents cmdend As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmd4yasuo As System.Windows.Forms.Button
    Friend WithEvents cmd4huifu As System.Windows.Forms.Button
    Friend WithEvents cmd4beifen As System.Windows.Forms.Button
    Friend WithEvents comxianshi As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
End Class
