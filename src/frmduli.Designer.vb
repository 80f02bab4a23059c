<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmduli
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
    '可以使用 Windows Form 设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmduli))
        Me.grp1duobiao = New System.Windows.Forms.GroupBox()
        Me.list1weichadao = New System.Windows.Forms.ListBox()
        Me.lbl1weichadao = New System.Windows.Forms.Label()
        Me.list1baochi = New System.Windows.Forms.ListBox()
        Me.lbl1baochi = New System.Windows.Forms.Label()
        Me.list1tuibu = New System.Windows.Forms.ListBox()
        Me.lbl1tuibu = New System.Windows.Forms.Label()
        Me.list1jinbu = New System.Windows.Forms.ListBox()
        Me.lbl1jinbu = New System.Windows.Forms.Label()
        Me.grp1zongbiao = New System.Windows.Forms.GroupBox()
        Me.lbl1zongbiao = New System.Windows.Forms.Label()
        Me.list1zongbiao = New System.Windows.Forms.ListBox()
        Me.listkaoshiname = New System.Windows.Forms.ListBox()
        Me.grp1duobiao.SuspendLayout()
        Me.grp1zongbiao.SuspendLayout()
        Me.SuspendLayout()
        '
        'grp1duobiao
        '
        Me.grp1duobiao.Controls.Add(Me.list1weichadao)
        Me.grp1duobiao.Controls.Add(Me.lbl1weichadao)
        Me.grp1duobiao.Controls.Add(Me.list1baochi)
        Me.grp1duobiao.Controls.Add(Me.lbl1baochi)
        Me.grp1duobiao.Controls.Add(Me.list1tuibu)
        Me.grp1duobiao.Controls.Add(Me.lbl1tuibu)
        Me.grp1duobiao.Controls.Add(Me.list1jinbu)
        Me.grp1duobiao.Controls.Add(Me.lbl1jinbu)
        Me.grp1duobiao.Location = New System.Drawing.Point(2, 105)
        Me.grp1duobiao.Name = "grp1duobiao"
        Me.grp1duobiao.Size = New System.Drawing.Size(617, 487)
        Me.grp1duobiao.TabIndex = 10
        Me.grp1duobiao.TabStop = False
        Me.grp1duobiao.Text = "比较结果"
        '
        'list1weichadao
        '
        Me.list1weichadao.FormattingEnabled = True
        Me.list1weichadao.ItemHeight = 12
        Me.list1weichadao.Location = New System.Drawing.Point(463, 38)
        Me.list1weichadao.Name = "list1weichadao"
        Me.list1weichadao.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.list1weichadao.Size = New System.Drawing.Size(146, 436)
        Me.list1weichadao.TabIndex = 7
        Me.list1weichadao.TabStop = False
        '
        'lbl1weichadao
        '
        Me.lbl1weichadao.AutoSize = True
        Me.lbl1weichadao.Location = New System.Drawing.Point(461, 20)
        Me.lbl1weichadao.Name = "lbl1weichadao"
        Me.lbl1weichadao.Size = New System.Drawing.Size(41, 12)
        Me.lbl1weichadao.TabIndex = 8
        Me.lbl1weichadao.Text = "未查到"
        '
        'list1baochi
        '
        Me.list1baochi.FormattingEnabled = True
        Me.list1baochi.ItemHeight = 12
        Me.list1baochi.Location = New System.Drawing.Point(311, 38)
        Me.list1baochi.Name = "list1baochi"
        Me.list1baochi.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.list1baochi.Size = New System.Drawing.Size(146, 436)
        Me.list1baochi.TabIndex = 7
        Me.list1baochi.TabStop = False
        '
        'lbl1baochi
        '
        Me.lbl1baochi.AutoSize = True
        Me.lbl1baochi.Location = New System.Drawing.Point(309, 20)
        Me.lbl1baochi.Name = "lbl1baochi"
        Me.lbl1baochi.Size = New System.Drawing.Size(53, 12)
        Me.lbl1baochi.TabIndex = 8
        Me.lbl1baochi.Text = "保持名单"
        '
        'list1tuibu
        '
        Me.list1tuibu.FormattingEnabled = True
        Me.list1tuibu.ItemHeight = 12
        Me.list1tuibu.Location = New System.Drawing.Point(159, 38)
        Me.list1tuibu.Name = "list1tuibu"
        Me.list1tuibu.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.list1tuibu.Size = New System.Drawing.Size(146, 436)
        Me.list1tuibu.TabIndex = 7
        Me.list1tuibu.TabStop = False
        '
        'lbl1tuibu
        '
        Me.lbl1tuibu.AutoSize = True
        Me.lbl1tuibu.Location = New System.Drawing.Point(157, 20)
        Me.lbl1tuibu.Name = "lbl1tuibu"
        Me.lbl1tuibu.Size = New System.Drawing.Size(53, 12)
        Me.lbl1tuibu.TabIndex = 8
        Me.lbl1tuibu.Text = "退步名单"
        '
        'list1jinbu
        '
        Me.list1jinbu.FormattingEnabled = True
        Me.list1jinbu.ItemHeight = 12
        Me.list1jinbu.Location = New System.Drawing.Point(7, 38)
        Me.list1jinbu.Name = "list1jinbu"
        Me.list1jinbu.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.list1jinbu.Size = New System.Drawing.Size(146, 436)
        Me.list1jinbu.TabIndex = 7
        Me.list1jinbu.TabStop = False
        '
        'lbl1jinbu
        '
        Me.lbl1jinbu.AutoSize = True
        Me.lbl1jinbu.Location = New System.Drawing.Point(5, 20)
        Me.lbl1jinbu.Name = "lbl1jinbu"
        Me.lbl1jinbu.Size = New System.Drawing.Size(53, 12)
        Me.lbl1jinbu.TabIndex = 8
        Me.lbl1jinbu.Text = "进步名单"
        '
        'grp1zongbiao
        '
        Me.grp1zongbiao.Controls.Add(Me.lbl1zongbiao)
        Me.grp1zongbiao.Controls.Add(Me.list1zongbiao)
        Me.grp1zongbiao.Location = New System.Drawing.Point(2, 105)
        Me.grp1zongbiao.Name = "grp1zongbiao"
        Me.grp1zongbiao.Size = New System.Drawing.Size(617, 487)
        Me.grp1zongbiao.TabIndex = 11
        Me.grp1zongbiao.TabStop = False
        Me.grp1zongbiao.Text = "总表显示"
        '
        'lbl1zongbiao
        '
        Me.lbl1zongbiao.AutoSize = True
        Me.lbl1zongbiao.Location = New System.Drawing.Point(7, 15)
        Me.lbl1zongbiao.Name = "lbl1zongbiao"
        Me.lbl1zongbiao.Size = New System.Drawing.Size(41, 12)
        Me.lbl1zongbiao.TabIndex = 1
        Me.lbl1zongbiao.Text = "总人数"
        '
        'list1zongbiao
        '
        Me.list1zongbiao.FormattingEnabled = True
        Me.list1zongbiao.ItemHeight = 12
        Me.list1zongbiao.Location = New System.Drawing.Point(6, 29)
        Me.list1zongbiao.Name = "list1zongbiao"
        Me.list1zongbiao.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.list1zongbiao.Size = New System.Drawing.Size(605, 448)
        Me.list1zongbiao.TabIndex = 0
        '
        'listkaoshiname
        '
        Me.listkaoshiname.FormattingEnabled = True
        Me.listkaoshiname.ItemHeight = 12
        Me.listkaoshiname.Location = New System.Drawing.Point(2, 1)
        Me.listkaoshiname.Name = "listkaoshiname"
        Me.listkaoshiname.Size = New System.Drawing.Size(231, 100)
        Me.listkaoshiname.TabIndex = 12
        '
        'frmduli
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(623, 597)
        Me.Controls.Add(Me.grp1zongbiao)
        Me.Controls.Add(Me.listkaoshiname)
        Me.Controls.Add(Me.grp1duobiao)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmduli"
        Me.Text = "frmduli"
        Me.grp1duobiao.ResumeLayout(False)
        Me.grp1duobiao.PerformLayout()
        Me.grp1zongbiao.ResumeLayout(False)
        Me.grp1zongbiao.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grp1duobiao As System.Windows.Forms.GroupBox
    Friend WithEvents list1weichadao As System.Windows.Forms.ListBox
    Friend WithEvents lbl1weichadao As System.Windows.Forms.Label
    Friend WithEvents list1baochi As System.Windows.Forms.ListBox
    Friend WithEvents lbl1baochi As System.Windows.Forms.Label
    Friend WithEvents list1tuibu As System.Windows.Forms.ListBox
    Friend WithEvents lbl1tuibu As System.Windows.Forms.Label
    Friend WithEvents list1jinbu As System.Windows.Forms.ListBox
    Friend WithEvents lbl1jinbu As System.Windows.Forms.Label
    Friend WithEvents grp1zongbiao As System.Windows.Forms.GroupBox
    Friend WithEvents lbl1zongbiao As System.Windows.Forms.Label
    Friend WithEvents list1zongbiao As System.Windows.Forms.ListBox
    Friend WithEvents listkaoshiname As System.Windows.Forms.ListBox
End Class
