<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmtixing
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
        Me.lbltixing = New System.Windows.Forms.Label()
        Me.cmdclose = New System.Windows.Forms.Button()
        Me.wmp1 = New AxWMPLib.AxWindowsMediaPlayer()
        CType(Me.wmp1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbltixing
        '
        Me.lbltixing.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lbltixing.ForeColor = System.Drawing.Color.Red
        Me.lbltixing.Location = New System.Drawing.Point(12, 9)
        Me.lbltixing.Name = "lbltixing"
        Me.lbltixing.Size = New System.Drawing.Size(268, 96)
        Me.lbltixing.TabIndex = 0
        Me.lbltixing.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdclose
        '
        Me.cmdclose.Location = New System.Drawing.Point(108, 113)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(75, 23)
        Me.cmdclose.TabIndex = 1
        Me.cmdclose.Text = "关闭"
        Me.cmdclose.UseVisualStyleBackColor = True
        '
        'wmp1
        '
        Me.wmp1.Enabled = True
        Me.wmp1.Location = New System.Drawing.Point(12, 113)
        Me.wmp1.Name = "wmp1"
        Me.wmp1.Size = New System.Drawing.Size(75, 10)
        Me.wmp1.TabIndex = 2
        Me.wmp1.Visible = False
        '
        'frmtixing
        '
        Me.AcceptButton = Me.cmdclose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 146)
        Me.Controls.Add(Me.wmp1)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.lbltixing)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmtixing"
        Me.Text = "提醒"
        Me.TopMost = True
        CType(Me.wmp1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbltixing As System.Windows.Forms.Label
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents wmp1 As AxWMPLib.AxWindowsMediaPlayer
End Class
