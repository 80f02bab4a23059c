Imports System.Configuration

Public Class Frmhomepage

    Private Sub Frmhomepage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ProductName and ProductVersion come from the assembly's attributes, so these labels
        ' change only when those attributes do.
        lblming.Text = Application.ProductName
        lblbanben.Text = "当前版本：" & Application.ProductVersion
        '主页地址在程序的 .config 中（appSettings 的 Homepage）
        lnkzhuye.Text = ConfigurationManager.AppSettings("Homepage")
    End Sub

    Private Sub lnkzhuye_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkzhuye.LinkClicked
        ' The link text goes straight to Process.Start, so the Homepage value must be something
        ' the system can open.
        Process.Start(lnkzhuye.Text)
    End Sub
End Class
