<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frmhomepage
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
        Me.lblming = New System.Windows.Forms.Label
        Me.lblbanben = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lnkzhuye = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'lblming
        '
        Me.lblming.AutoSize = True
        Me.lblming.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Bold)
        Me.lblming.Location = New System.Drawing.Point(12, 12)
        Me.lblming.Name = "lblming"
        Me.lblming.Size = New System.Drawing.Size(110, 20)
        Me.lblming.TabIndex = 0
        Me.lblming.Text = "教师小助手"
        '
        'lblbanben
        '
        Me.lblbanben.AutoSize = True
        Me.lblbanben.Location = New System.Drawing.Point(14, 44)
        Me.lblbanben.Name = "lblbanben"
        Me.lblbanben.Size = New System.Drawing.Size(65, 12)
        Me.lblbanben.TabIndex = 1
        Me.lblbanben.Text = "当前版本："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(161, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "最新版本请到程序主页查看："
        '
        'lnkzhuye
        '
        Me.lnkzhuye.AutoSize = True
        Me.lnkzhuye.Location = New System.Drawing.Point(14, 90)
        Me.lnkzhuye.Name = "lnkzhuye"
        Me.lnkzhuye.Size = New System.Drawing.Size(0, 12)
        Me.lnkzhuye.TabIndex = 3
        '
        'Frmhomepage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(340, 120)
        Me.Controls.Add(Me.lnkzhuye)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblbanben)
        Me.Controls.Add(Me.lblming)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frmhomepage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "查看更新"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblming As System.Windows.Forms.Label
    Friend WithEvents lblbanben As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lnkzhuye As System.Windows.Forms.LinkLabel
End Class
