<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fenke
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fenke))
        Me.listbanji = New System.Windows.Forms.ListBox
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.移动到ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.新增分科ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.删除分科ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.重命名ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.listfenke = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.rdbbanji = New System.Windows.Forms.RadioButton
        Me.rdbkaoshiname = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'listbanji
        '
        Me.listbanji.ContextMenuStrip = Me.ContextMenuStrip2
        Me.listbanji.FormattingEnabled = True
        Me.listbanji.ItemHeight = 12
        Me.listbanji.Location = New System.Drawing.Point(80, 50)
        Me.listbanji.Name = "listbanji"
        Me.listbanji.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.listbanji.Size = New System.Drawing.Size(118, 196)
        Me.listbanji.TabIndex = 4
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.移动到ToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(107, 26)
        '
        '移动到ToolStripMenuItem
        '
        Me.移动到ToolStripMenuItem.Name = "移动到ToolStripMenuItem"
        Me.移动到ToolStripMenuItem.Size = New System.Drawing.Size(106, 22)
        Me.移动到ToolStripMenuItem.Text = "移动到"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新增分科ToolStripMenuItem, Me.删除分科ToolStripMenuItem, Me.重命名ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(119, 70)
        '
        '新增分科ToolStripMenuItem
        '
        Me.新增分科ToolStripMenuItem.Name = "新增分科ToolStripMenuItem"
        Me.新增分科ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.新增分科ToolStripMenuItem.Text = "新增分科"
        '
        '删除分科ToolStripMenuItem
        '
        Me.删除分科ToolStripMenuItem.Name = "删除分科ToolStripMenuItem"
        Me.删除分科ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.删除分科ToolStripMenuItem.Text = "删除分科"
        '
        '重命名ToolStripMenuItem
        '
        Me.重命名ToolStripMenuItem.Name = "重命名ToolStripMenuItem"
        Me.重命名ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.重命名ToolStripMenuItem.Text = "重命名"
        '
        'listfenke
        '
        Me.listfenke.ContextMenuStrip = Me.ContextMenuStrip1
        Me.listfenke.FormattingEnabled = True
        Me.listfenke.ItemHeight = 12
        Me.listfenke.Location = New System.Drawing.Point(4, 50)
        Me.listfenke.Name = "listfenke"
        Me.listfenke.Size = New System.Drawing.Size(70, 196)
        Me.listfenke.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "分科列表"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(79, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "班级列表"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(65, 252)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "返回"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'rdbbanji
        '
        Me.rdbbanji.AutoSize = True
        Me.rdbbanji.Location = New System.Drawing.Point(21, 12)
        Me.rdbbanji.Name = "rdbbanji"
        Me.rdbbanji.Size = New System.Drawing.Size(71, 16)
        Me.rdbbanji.TabIndex = 0
        Me.rdbbanji.TabStop = True
        Me.rdbbanji.Text = "班级分科"
        Me.rdbbanji.UseVisualStyleBackColor = True
        '
        'rdbkaoshiname
        '
        Me.rdbkaoshiname.AutoSize = True
        Me.rdbkaoshiname.Location = New System.Drawing.Point(98, 12)
        Me.rdbkaoshiname.Name = "rdbkaoshiname"
        Me.rdbkaoshiname.Size = New System.Drawing.Size(83, 16)
        Me.rdbkaoshiname.TabIndex = 1
        Me.rdbkaoshiname.TabStop = True
        Me.rdbkaoshiname.Text = "成绩表分科"
        Me.rdbkaoshiname.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(7, 286)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(186, 38)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "●重新调整班级和成绩表的分科时，必须保证未进行过记录操作，否则会出现未知错误！"
        '
        'fenke
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(205, 333)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.listbanji)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.rdbkaoshiname)
        Me.Controls.Add(Me.rdbbanji)
        Me.Controls.Add(Me.listfenke)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "fenke"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "分科调整"
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents listbanji As System.Windows.Forms.ListBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 新增分科ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 删除分科ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 重命名ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents listfenke As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 移动到ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rdbbanji As System.Windows.Forms.RadioButton
    Friend WithEvents rdbkaoshiname As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
