' 分科设置（fenke）和系统设置（frmhelp）：在新库上开窗体，跑它们自己的事件处理，再读库和列表。
Imports System.ComponentModel
Imports Microsoft.Win32

''' <summary>
''' Each test starts from a fresh database via Kai, drives the form's menu items or handlers
''' directly, then checks the database with Cha and the list boxes of both the form and frmmain.
''' </summary>
Public Class FenkeTests
    Private Function Kai(Of T As {Form, New})() As T
        ' Runs before either form is constructed, so what the forms show comes from the new
        ' database rather than from an earlier test.
        XinKu()
        frmmain = New main : frmmain.Show()
        Dim f As New T : f.Show()
        Return f
    End Function

    Private Sub Guan(ByVal f As Form)
        ' frmmain is disposed too, so the next test's Kai can put a new main window into the
        ' shared frmmain.
        f.Close() : f.Dispose() : frmmain.Dispose()
    End Sub

    Private Function Liebiao(ByVal l As ListBox) As String()
        Return l.Items.Cast(Of Object).Select(Function(x) CStr(x)).ToArray
    End Function

    Private Sub Xinzeng(ByVal f As fenke, ByVal name As String)
        ' The name goes to Duihua before the click so the add handler's prompt receives it; the
        ' Using block ends that scope.
        Using d As New Duihua(name)
            f.新增分科ToolStripMenuItem.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub 新增分科_写库并加到主窗口_重名时提示()
        Dim f = Kai(Of fenke)()
        Xinzeng(f, "数学")
        ' The fresh database already lists 未分科 and 语文, so the first added category gets 标志 2.
        Assert.Equal(2L, Cha("select 标志 from fenke where 分科='数学'"))
        Assert.Equal({"未分科", "语文", "数学"}, Liebiao(f.listfenke))
        Assert.Equal(Liebiao(f.listfenke), Liebiao(frmmain.listfenke))
        Using d As New Duihua("语文")
            f.新增分科ToolStripMenuItem.PerformClick()
            Assert.Equal({"已存在该分科！"}, d.Xiaoxi)
        End Using
        ' An empty answer must add nothing: the count below is the two initial rows plus 数学.
        Xinzeng(f, "")
        Assert.Equal(3L, Cha("select count(*) from fenke"))
        Guan(f)
    End Sub

    <Fact>
    Public Sub 重命名分科_改库和两个列表_未分科不能改()
        Dim f = Kai(Of fenke)()
        Xinzeng(f, "数学")
        ' Rename and delete act on the selected item of listfenke, so it is set first.
        f.listfenke.SelectedItem = "数学"
        Using d As New Duihua("英语")
            f.重命名ToolStripMenuItem.PerformClick()
        End Using
        ' The row keeps 标志 2 across the rename, so classes and exam tables stored with flag 2 stay
        ' with it.
        Assert.Equal(2L, Cha("select 标志 from fenke where 分科='英语'"))
        Assert.Equal({"未分科", "语文", "英语"}, Liebiao(frmmain.listfenke))
        Using d As New Duihua("语文")
            f.重命名ToolStripMenuItem.PerformClick()
            Assert.Equal({"已存在该分科！"}, d.Xiaoxi)
        End Using
        f.listfenke.SelectedItem = "未分科"
        ' The count below, still 1, shows that 未分科 is neither renamed nor copied.
        f.重命名ToolStripMenuItem.PerformClick()
        Assert.Equal(1L, Cha("select count(*) from fenke where 分科='未分科'"))
        Guan(f)
    End Sub

    ' 删掉的分科的班级和成绩表归到"未分科"（标志 0），在那里还能看到、能移回去。
    <Fact>
    Public Sub 删除分科_班级和成绩表归到未分科()
        Dim f = Kai(Of fenke)()
        Xinzeng(f, "数学")
        ' 分科标志 2 puts this class in 数学; the kaoshiname row below carries the same flag as its
        ' third value.
        Zhixing("insert into list values('初三（1）班',2)")
        Zhixing("insert into kaoshiname values('期中',0,2,'',1,'','无','无','无')")
        f.listfenke.SelectedItem = "数学"
        Assert.Equal({"初三（1）班"}, Liebiao(f.listbanji))
        ' After deletion both kinds of item carry flag 0, so they reappear under 未分科.
        f.删除分科ToolStripMenuItem.PerformClick()
        Assert.Equal(0L, Cha("select count(*) from fenke where 分科='数学'"))
        Assert.Equal(0L, Cha("select 分科标志 from list"))
        Assert.Equal({"未分科", "语文"}, Liebiao(frmmain.listfenke))
        f.listfenke.SelectedItem = "未分科"
        Assert.Equal({"初三（1）班"}, Liebiao(f.listbanji))
        f.rdbkaoshiname.Checked = True
        Assert.Equal({"期中"}, Liebiao(f.listbanji))
        Guan(f)
    End Sub

    Private Sub Yidong(ByVal f As fenke, ByVal dao As String)
        ' The Opening handler runs first because 移动到's drop-down is then searched for an item
        ' whose Text equals dao; First throws if none matches.
        Diaoyong(f, "ContextMenuStrip2_Opening", f.ContextMenuStrip2, New CancelEventArgs)
        f.移动到ToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).First(Function(x) x.Text = dao).PerformClick()
    End Sub

    <Fact>
    Public Sub 移动班级和成绩表到别的分科()
        Dim f = Kai(Of fenke)()
        Xinzeng(f, "数学")
        Zhixing("insert into list values('初三（1）班',1);insert into list values('初三（2）班',1);insert into list values('初三（3）班',1)")
        Zhixing("insert into kaoshiname values('期中',0,1,'',1,'','无','无','无')")
        ' Selecting 数学 before 语文 forces a real selection change, so listbanji reloads for 语文 even
        ' if 语文 was already selected.
        f.listfenke.SelectedItem = "数学" : f.listfenke.SelectedItem = "语文"
        ' Indexes 0 and 2 are 初三（1）班 and 初三（3）班; the middle class stays behind, showing that only
        ' selected items move.
        f.listbanji.SetSelected(0, True) : f.listbanji.SetSelected(2, True)
        Yidong(f, "数学")
        Assert.Equal({"初三（2）班"}, Liebiao(f.listbanji))
        Assert.Equal(2L, Cha("select count(*) from list where 分科标志=2 and 表名 in ('初三（1）班','初三（3）班')"))
        f.rdbkaoshiname.Checked = True
        Assert.Equal({"期中"}, Liebiao(f.listbanji))
        f.listbanji.SetSelected(0, True)
        Yidong(f, "数学")
        Assert.Equal(2L, Cha("select 分科标志 from kaoshiname"))
        Assert.Empty(Liebiao(f.listbanji))
        Guan(f)
    End Sub

    <Fact>
    Public Sub 修改登录_旧的对了才改_新的能登录()
        Dim f = Kai(Of frmhelp)()
        ' Answers in order are user name and current password; 000000 is wrong, so only the error
        ' appears and the stored password stays 123456.
        Using d As New Duihua("admin", "000000")
            f.Button1.PerformClick()
            Assert.Equal({"输入错误，请确认！"}, d.Xiaoxi)
        End Using
        Assert.Equal("123456", Cha("select 密码 from userinfo"))
        ' Correct old credentials with an empty new password give no message and leave the user
        ' name as admin.
        Using d As New Duihua("admin", "123456", "teacher", "")
            f.Button1.PerformClick()
            Assert.Empty(d.Xiaoxi)
        End Using
        Assert.Equal("admin", Cha("select 用户名 from userinfo"))
        Using d As New Duihua("admin", "123456", "teacher", "654321")
            f.Button1.PerformClick()
        End Using
        Assert.Equal("teacher", Cha("select 用户名 from userinfo"))
        ' denglu takes its user name and password from this scope's answers and accepts the new
        ' pair.
        Using d As New Duihua("teacher", "654321")
            Assert.True(denglu())
        End Using
        Guan(f)
    End Sub

    <Fact>
    Public Sub 开机自启_写删注册表Run项()
        Dim f = Kai(Of frmhelp)()
        Const Run As String = "Software\Microsoft\Windows\CurrentVersion\Run"
        ' Setting Checked raises CheckedChanged, which writes both the HKCU Run value and the
        ' shezhi row; this touches the current user's real registry.
        f.chkziqi.Checked = True
        Assert.Equal(Application.ExecutablePath, Registry.CurrentUser.OpenSubKey(Run).GetValue("教师小助手"))
        Assert.Equal("是", Cha("select 值 from shezhi where 项目='开机启动'"))
        f.chkziqi.Checked = False
        Assert.Null(Registry.CurrentUser.OpenSubKey(Run).GetValue("教师小助手"))
        Assert.Equal("否", Cha("select 值 from shezhi where 项目='开机启动'"))
        Guan(f)
    End Sub

    ' 自动登录打开后，启动时 denglu 不再问用户名密码。
    <Fact>
    Public Sub 自动登录_启动时不再问密码()
        Dim f = Kai(Of frmhelp)()
        f.chkautologin.Checked = True
        Assert.Equal("是", Cha("select 值 from shezhi where 项目='自动登录'"))
        ' The empty scope gives denglu no answers; it must still return True and show no message.
        Using d As New Duihua()
            Assert.True(denglu())
            Assert.Empty(d.Xiaoxi)
        End Using
        ' A second frmhelp reads the stored setting when shown; it is disposed here because Guan
        ' only handles f and frmmain.
        Dim g As New frmhelp : g.Show()
        Assert.True(g.chkautologin.Checked)
        g.Dispose()
        Guan(f)
    End Sub
End Class
