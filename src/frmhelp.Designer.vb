<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmhelp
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmhelp))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdend = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkautologin = New System.Windows.Forms.CheckBox()
        Me.chkziqi = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.ForeColor = System.Drawing.Color.Red
        Me.Button1.Location = New System.Drawing.Point(67, 50)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 25
        Me.Button1.TabStop = False
        Me.Button1.Text = "修改密码"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdend
        '
        Me.cmdend.Location = New System.Drawing.Point(79, 111)
        Me.cmdend.Name = "cmdend"
        Me.cmdend.Size = New System.Drawing.Size(75, 23)
        Me.cmdend.TabIndex = 4
        Me.cmdend.Text = "返回主界面"
        Me.cmdend.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkautologin)
        Me.GroupBox1.Controls.Add(Me.chkziqi)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(234, 79)
        Me.GroupBox1.TabIndex = 28
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "系统设置"
        '
        'chkautologin
        '
        Me.chkautologin.AutoSize = True
        Me.chkautologin.Location = New System.Drawing.Point(132, 20)
        Me.chkautologin.Name = "chkautologin"
        Me.chkautologin.Size = New System.Drawing.Size(72, 16)
        Me.chkautologin.TabIndex = 1
        Me.chkautologin.Text = "自动登录"
        Me.chkautologin.UseVisualStyleBackColor = True
        '
        'chkziqi
        '
        Me.chkziqi.AutoSize = True
        Me.chkziqi.Location = New System.Drawing.Point(12, 20)
        Me.chkziqi.Name = "chkziqi"
        Me.chkziqi.Size = New System.Drawing.Size(72, 16)
        Me.chkziqi.TabIndex = 0
        Me.chkziqi.Text = "开机自启"
        Me.chkziqi.UseVisualStyleBackColor = True
        '
        'frmhelp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(255, 144)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdend)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmhelp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "系统相关"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdend As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkziqi As System.Windows.Forms.CheckBox
    Friend WithEvents chkautologin As System.Windows.Forms.CheckBox

End Class
