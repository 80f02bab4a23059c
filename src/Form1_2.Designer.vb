<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1_2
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1_2))
        Me.Label1 = New System.Windows.Forms.Label
        Me.listbanji = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.rdbcurrent = New System.Windows.Forms.RadioButton
        Me.rdball = New System.Windows.Forms.RadioButton
        Me.cmdexport = New System.Windows.Forms.Button
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblexamname = New System.Windows.Forms.Label
        Me.listexamname = New System.Windows.Forms.ListBox
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(143, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Label1"
        '
        'listbanji
        '
        Me.listbanji.FormattingEnabled = True
        Me.listbanji.ItemHeight = 12
        Me.listbanji.Location = New System.Drawing.Point(29, 25)
        Me.listbanji.Name = "listbanji"
        Me.listbanji.Size = New System.Drawing.Size(87, 148)
        Me.listbanji.TabIndex = 5
        Me.listbanji.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 70
        Me.Label2.Text = "班级列表"
        '
        'rdbcurrent
        '
        Me.rdbcurrent.AutoSize = True
        Me.rdbcurrent.Checked = True
        Me.rdbcurrent.Location = New System.Drawing.Point(21, 381)
        Me.rdbcurrent.Name = "rdbcurrent"
        Me.rdbcurrent.Size = New System.Drawing.Size(47, 16)
        Me.rdbcurrent.TabIndex = 71
        Me.rdbcurrent.TabStop = True
        Me.rdbcurrent.Text = "当前"
        Me.rdbcurrent.UseVisualStyleBackColor = True
        '
        'rdball
        '
        Me.rdball.AutoSize = True
        Me.rdball.Location = New System.Drawing.Point(72, 381)
        Me.rdball.Name = "rdball"
        Me.rdball.Size = New System.Drawing.Size(47, 16)
        Me.rdball.TabIndex = 72
        Me.rdball.Text = "所有"
        Me.rdball.UseVisualStyleBackColor = True
        '
        'cmdexport
        '
        Me.cmdexport.Location = New System.Drawing.Point(29, 419)
        Me.cmdexport.Name = "cmdexport"
        Me.cmdexport.Size = New System.Drawing.Size(75, 23)
        Me.cmdexport.TabIndex = 73
        Me.cmdexport.Text = "导出"
        Me.cmdexport.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.Location = New System.Drawing.Point(145, 25)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.RowTemplate.Height = 23
        Me.DataGridView1.Size = New System.Drawing.Size(766, 488)
        Me.DataGridView1.TabIndex = 74
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(820, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 75
        Me.Label3.Text = "Label3"
        '
        'lblexamname
        '
        Me.lblexamname.AutoSize = True
        Me.lblexamname.Location = New System.Drawing.Point(0, 188)
        Me.lblexamname.Name = "lblexamname"
        Me.lblexamname.Size = New System.Drawing.Size(77, 12)
        Me.lblexamname.TabIndex = 76
        Me.lblexamname.Text = "测试名称列表"
        '
        'listexamname
        '
        Me.listexamname.FormattingEnabled = True
        Me.listexamname.ItemHeight = 12
        Me.listexamname.Location = New System.Drawing.Point(2, 203)
        Me.listexamname.Name = "listexamname"
        Me.listexamname.Size = New System.Drawing.Size(141, 148)
        Me.listexamname.TabIndex = 77
        '
        'Form1_2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(915, 524)
        Me.Controls.Add(Me.listexamname)
        Me.Controls.Add(Me.lblexamname)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.cmdexport)
        Me.Controls.Add(Me.rdball)
        Me.Controls.Add(Me.rdbcurrent)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.listbanji)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "Form1_2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "当前测试名称详细信息"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents listbanji As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rdbcurrent As System.Windows.Forms.RadioButton
    Friend WithEvents rdball As System.Windows.Forms.RadioButton
    Friend WithEvents cmdexport As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblexamname As System.Windows.Forms.Label
    Friend WithEvents listexamname As System.Windows.Forms.ListBox
End Class
