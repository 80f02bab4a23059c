' 便签页：新建、编辑、浏览、删除，换组，锁定和一键解密，退出后再启动回到同一组同一条。

Public Class NotesTests
    Implements IDisposable

    ''' <summary>
    ''' The test class is constructed again for every Fact, so each test gets a new database and
    ''' main window.
    ''' </summary>
    Public Sub New()
        XinKu()
        frmmain = New main
        frmmain.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frmmain.Dispose()
    End Sub

    '在便签框里写字再离开
    Private Sub Xie(ByVal text As String)
        frmmain.txtnotes.Text = text
        ' The note is stored by the Leave handler, so Xie calls it after setting Text, as leaving
        ' the box would.
        Diaoyong(frmmain, "txtnotes_Leave", frmmain, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub 新建编辑浏览删除便签()
        frmmain.cmdnoteadd.PerformClick()
        Xie("甲")
        frmmain.cmdnoteadd.PerformClick()
        frmmain.cmdinsertdate.PerformClick()
        Assert.Equal(frmmain.lblriqi.Text, frmmain.txtnotes.Text)
        Xie("乙")
        ' Group 0 holds the welcome note plus 甲 and 乙, which makes three. 甲 and 乙 take 序号 1 and 2.
        Assert.Equal("/3", frmmain.lblpaixu.Text)
        Assert.Equal("乙", Cha("select 内容 from bianqian where 分组=0 and 序号=2"))

        frmmain.cmdleft.PerformClick()
        Assert.Equal("甲", frmmain.txtnotes.Text)
        ' comindex counts from 1, so 甲, with 序号 1, shows as 2.
        Assert.Equal("2", frmmain.comindex.Text)
        Xie("甲改")
        Assert.Equal("甲改", Cha("select 内容 from bianqian where 分组=0 and 序号=1"))
        frmmain.cmdright.PerformClick()
        ' Two right clicks from 甲 still end at 乙, because cmdright does not move past the last
        ' note.
        frmmain.cmdright.PerformClick()
        Assert.Equal("乙", frmmain.txtnotes.Text)
        frmmain.comindex.Text = "1"
        Diaoyong(frmmain, "comindex_KeyDown", frmmain, New KeyEventArgs(Keys.Enter))
        Assert.Equal("欢迎使用教师小助手！", frmmain.txtnotes.Text)
        frmmain.comindex.Text = "9"
        ' 9 is beyond the three notes, so comindex goes back to the note currently shown, 1.
        Diaoyong(frmmain, "comindex_KeyDown", frmmain, New KeyEventArgs(Keys.Enter))
        Assert.Equal("1", frmmain.comindex.Text)

        frmmain.cmdright.PerformClick()
        Assert.Equal("甲改", frmmain.txtnotes.Text)
        ' Deleting the middle note shows the next one, 乙, and leaves two notes in the group.
        frmmain.cmdnotedel.PerformClick()
        Assert.Equal("乙", frmmain.txtnotes.Text)
        Assert.Equal("/2", frmmain.lblpaixu.Text)
        Assert.Equal(0L, Cha("select count(*) from bianqian where 内容='甲改'"))
        '删去最后一条时显示前一条
        frmmain.cmdnotedel.PerformClick()
        Assert.Equal("欢迎使用教师小助手！", frmmain.txtnotes.Text)
        '一组删空时留一条空便签
        frmmain.cmdnotedel.PerformClick()
        Assert.Equal("", frmmain.txtnotes.Text)
        Assert.Equal("/1", frmmain.lblpaixu.Text)
        ' The blank placeholder is a real row, so 分组=0 still counts 1.
        Assert.Equal(1L, Cha("select count(*) from bianqian where 分组=0"))
    End Sub

    <Fact>
    Public Sub 换组后退出再启动回到同一组同一条()
        ' Menu item 分组1 opens the second group, named 分组2, which has its own background colour.
        frmmain.分组1.PerformClick()
        Assert.Equal("分组2", frmmain.lblzhuming.Text)
        Assert.Equal(Drawing.Color.FromArgb(225, 245, 255).ToArgb, frmmain.txtnotes.BackColor.ToArgb)
        '空组先有一条空便签
        Assert.Equal("/1", frmmain.lblpaixu.Text)
        Xie("二组一")
        frmmain.cmdnoteadd.PerformClick()
        Xie("二组二")
        frmmain.分组0.PerformClick()
        Assert.Equal("欢迎使用教师小助手！", frmmain.txtnotes.Text)
        frmmain.分组1.PerformClick()
        ' After returning to the group, one right click leads to 二组二, so the saved indexes point
        ' at it.
        frmmain.cmdright.PerformClick()

        '退出时按 main.StartupAndMenus.vb 的写法把这两个字段存入 shezhi
        Zhixing("update shezhi set 值='" & Ziduan(frmmain, "zhumingindex").ToString & "' where 项目='最后组名'")
        Zhixing("update shezhi set 值='" & Ziduan(frmmain, "biaoqianindex").ToString & "' where 项目='最后标签'")
        ' Disposing and recreating main stands for the restart; the new form reads the two shezhi
        ' values back.
        frmmain.Dispose()
        frmmain = New main
        frmmain.Show()
        Assert.Equal("分组2", frmmain.lblzhuming.Text)
        Assert.Equal("二组二", frmmain.txtnotes.Text)
        Assert.Equal("/2", frmmain.lblpaixu.Text)
    End Sub

    <Fact>
    Public Sub 设置组名和颜色()
        '输入框给组名，颜色对话框按确定（颜色不变）
        Dim t As New Timer With {.Interval = 50}
        ' The timer keeps running through cmdset.PerformClick, so each tick answers whichever
        ' dialog is open at that moment. A plain Form with one TextBox is the name input, and a
        ' DialogForm is the colour dialog.
        AddHandler t.Tick, Sub()
                               ' ToList copies OpenForms first, because clicking OK closes a form
                               ' and would otherwise change the collection while it is being
                               ' enumerated.
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.GetType.FullName = "System.Windows.Forms.Form" AndAlso f.Controls.OfType(Of TextBox).Count = 1 Then
                                       f.Controls.OfType(Of TextBox).First.Text = "备课"
                                       f.Controls.OfType(Of Button).First(Function(x) x.Text = "OK").PerformClick()
                                   ElseIf f.GetType.Name = "DialogForm" Then
                                       f.Controls.OfType(Of Button).First(Function(x) x.Text = "OK").PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
        frmmain.cmdset.PerformClick()
        t.Dispose()
        Assert.Equal("备课", frmmain.lblzhuming.Text)
        Assert.Equal("备课", Cha("select 便签组名 from bianqianzhuming where 排序=0"))
        ' The colour dialog is confirmed unchanged, so 颜色 keeps group 0's value.
        Assert.Equal("255,255,225", Cha("select 颜色 from bianqianzhuming where 排序=0"))
    End Sub

    <Fact>
    Public Sub 锁定的组凭密码打开和一键解密()
        ' Duihua supplies mima as the password that the lock asks for.
        Using d As New Duihua("mima")
            frmmain.cmdlock.PerformClick()
        End Using
        Assert.Equal("是", Cha("select 锁定 from bianqianzhuming where 排序=0"))
        Assert.True(frmmain.pnl1.Visible)
        Assert.False(frmmain.txtnotes.Enabled)
        Assert.Equal("", frmmain.txtnotes.Text)

        frmmain.txtpwd.Text = "cuo"
        Using d As New Duihua()
            frmmain.cmdopen.PerformClick()
            Assert.Single(d.Xiaoxi)
        End Using
        Assert.True(frmmain.pnl1.Visible)
        frmmain.txtpwd.Text = "mima"
        frmmain.cmdopen.PerformClick()
        Assert.False(frmmain.pnl1.Visible)
        Assert.Equal("欢迎使用教师小助手！", frmmain.txtnotes.Text)

        '换组再回来又要密码；一键解密用登录密码，之后锁定的组直接显示
        frmmain.分组1.PerformClick()
        frmmain.分组0.PerformClick()
        Assert.True(frmmain.pnl1.Visible)
        ' The note password mima is refused here. One-key unlock takes the login password 123456,
        ' the one StartTests logs in with.
        frmmain.cmdonekey.PerformClick()
        frmmain.txtonekeypwd.Text = "mima"
        Using d As New Duihua()
            frmmain.cmdonekeyopen.PerformClick()
            Assert.Single(d.Xiaoxi)
        End Using
        frmmain.txtonekeypwd.Text = "123456"
        frmmain.cmdonekeyopen.PerformClick()
        Assert.False(frmmain.pnl2.Visible)
        Assert.False(frmmain.pnl1.Visible)
        Assert.Equal("欢迎使用教师小助手！", frmmain.txtnotes.Text)

        '已打开的锁定组再点锁定，确认后解除
        Using d As New Duihua("!Yes")
            frmmain.cmdlock.PerformClick()
        End Using
        Assert.Equal("否", Cha("select 锁定 from bianqianzhuming where 排序=0"))
    End Sub
End Class
