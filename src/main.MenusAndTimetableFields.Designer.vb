Partial Class main
    Inherits System.Windows.Forms.Form

    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 显示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 退出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents 功能ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 平时问题记录ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 考试成绩处理ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 系统相关ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 数据管理ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 相关设置ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 退出ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblzhucetixing As System.Windows.Forms.Label
    Friend WithEvents 查看更新ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 帮助ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblriqi As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbldijizhou As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbldanshuang As System.Windows.Forms.Label
    Friend WithEvents 课表设置ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblshijian As System.Windows.Forms.Label
    Friend WithEvents lblzhengjinxing As System.Windows.Forms.Label
    Friend WithEvents lblyouke1 As System.Windows.Forms.Label
    Friend WithEvents lblyouke2 As System.Windows.Forms.Label
    Friend WithEvents listkebiao As System.Windows.Forms.ListBox
    Friend WithEvents lbldaojishi As System.Windows.Forms.Label
    Friend WithEvents chktixing As System.Windows.Forms.CheckBox
    Friend WithEvents comtixingtiqian As System.Windows.Forms.ComboBox
    Friend WithEvents chkshengyin As System.Windows.Forms.CheckBox
    Friend WithEvents txtdizhi As System.Windows.Forms.TextBox
    Friend WithEvents cmdshengyin As System.Windows.Forms.Button
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents chktishi As System.Windows.Forms.CheckBox
    Friend WithEvents wmp1 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents txttishi As System.Windows.Forms.TextBox
    Friend WithEvents cmdtishi As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 实用工具ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 万年历ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents timertask As Timer
    Friend WithEvents lblmode As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents lblact As Label
    Friend WithEvents lbldescription As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents lsttask As ListBox
    Friend WithEvents Label8 As Label
    Friend WithEvents lblstate As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
End Class
