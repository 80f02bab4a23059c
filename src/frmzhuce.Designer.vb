<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmzhuce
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
        Me.lblzhuangtai = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtjiqima = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtzhucema = New System.Windows.Forms.TextBox
        Me.cmdzhuce = New System.Windows.Forms.Button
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
        Me.lblbanben.Size = New System.Drawing.Size(41, 12)
        Me.lblbanben.TabIndex = 1
        Me.lblbanben.Text = "版本："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "注册状态："
        '
        'lblzhuangtai
        '
        Me.lblzhuangtai.AutoSize = True
        Me.lblzhuangtai.ForeColor = System.Drawing.Color.Red
        Me.lblzhuangtai.Location = New System.Drawing.Point(85, 68)
        Me.lblzhuangtai.Name = "lblzhuangtai"
        Me.lblzhuangtai.Size = New System.Drawing.Size(41, 12)
        Me.lblzhuangtai.TabIndex = 3
        Me.lblzhuangtai.Text = "未注册"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 94)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(245, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "本机标识（请发给作者以取得注册码）："
        '
        'txtjiqima
        '
        Me.txtjiqima.Location = New System.Drawing.Point(16, 112)
        Me.txtjiqima.Name = "txtjiqima"
        Me.txtjiqima.ReadOnly = True
        Me.txtjiqima.Size = New System.Drawing.Size(360, 21)
        Me.txtjiqima.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 144)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "注册码："
        '
        'txtzhucema
        '
        Me.txtzhucema.Location = New System.Drawing.Point(16, 162)
        Me.txtzhucema.Multiline = True
        Me.txtzhucema.Name = "txtzhucema"
        Me.txtzhucema.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtzhucema.Size = New System.Drawing.Size(360, 80)
        Me.txtzhucema.TabIndex = 0
        '
        'cmdzhuce
        '
        Me.cmdzhuce.Location = New System.Drawing.Point(301, 252)
        Me.cmdzhuce.Name = "cmdzhuce"
        Me.cmdzhuce.Size = New System.Drawing.Size(75, 23)
        Me.cmdzhuce.TabIndex = 1
        Me.cmdzhuce.Text = "注册"
        Me.cmdzhuce.UseVisualStyleBackColor = True
        '
        'frmzhuce
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(392, 287)
        Me.Controls.Add(Me.cmdzhuce)
        Me.Controls.Add(Me.txtzhucema)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtjiqima)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblzhuangtai)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblbanben)
        Me.Controls.Add(Me.lblming)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmzhuce"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "关于及注册"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblming As System.Windows.Forms.Label
    Friend WithEvents lblbanben As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblzhuangtai As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtjiqima As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtzhucema As System.Windows.Forms.TextBox
    Friend WithEvents cmdzhuce As System.Windows.Forms.Button
End Class
