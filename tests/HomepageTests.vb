''' <summary>
''' Opens the homepage window from both the tray and the help menu entries. It checks that both
''' windows exist, that each version label ends with the running assembly's product version, and
''' that each link shows the Homepage app setting.
''' </summary>
Public Class HomepageTests
    ''' <summary>托盘菜单和帮助菜单的查看更新都打开主页窗口，显示运行中的版本和 .config 里的主页地址。</summary>
    <Fact>
    Public Sub 两处查看更新都打开主页窗口()
        XinKu()
        frmmain = New main
        frmmain.Show()
        frmmain.查看更新ToolStripMenuItem.PerformClick()
        frmmain.查看更新ToolStripMenuItem1.PerformClick()
        Dim fs = Application.OpenForms.OfType(Of Frmhomepage).ToList
        Assert.Equal(2, fs.Count)
        For Each f In fs
            Assert.EndsWith(Diagnostics.FileVersionInfo.GetVersionInfo(GetType(main).Assembly.Location).ProductVersion, f.lblbanben.Text)
            Assert.Equal(Configuration.ConfigurationManager.AppSettings("Homepage"), f.lnkzhuye.Text)
            f.Close()
        Next
        frmmain.Dispose()
    End Sub
End Class
