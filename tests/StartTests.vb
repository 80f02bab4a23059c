''' <summary>
''' Checks start-up. With admin and 123456 given to Duihua, denglu succeeds and the new main window
''' shows subject 语文 (bytefenke 1) and the current year. A wrong password makes denglu fail after
''' one message.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub 启动后主窗口显示分科和日期()
        XinKu()
        Using d As New Duihua("admin", "123456")
            Assert.True(denglu())
        End Using
        frmmain = New main
        frmmain.Show()
        Assert.Equal("语文", frmmain.listfenke.Text)
        Assert.Equal(1, CInt(bytefenke))
        Assert.Contains(Now.ToString("yyyy"), frmmain.lblriqi.Text)
        frmmain.Dispose()
    End Sub

    <Fact>
    Public Sub 登录密码错误时不启动()
        XinKu()
        Using d As New Duihua("admin", "wrong")
            Assert.False(denglu())
            Assert.Single(d.Xiaoxi)
        End Using
    End Sub
End Class
