' 主窗口：日期和周次、今日课表和倒计时、提醒设置、分科切换、锁屏关机、托盘、帮助，以及启动时加宽班级表的记录位数。
Imports System.IO

Public Class MainTests
    ''' <summary>kebiao 第 r 行第 c 列的课名，第 c 列是星期几（3-9 单周或不分，10-16 双周）。</summary>
    Private Shared Function Ke(ByVal r As Integer, ByVal c As Integer) As String
        ' For example, Ke(1, 4) is "课1-4", so each cell name shows which row and column it came
        ' from.
        Return "课" & r & "-" & c
    End Function

    ''' <summary>今天在课表里的列：星期一为 3，星期日为 9。</summary>
    Private Shared Function Lie() As Integer
        Return 3 + (Today.DayOfWeek + 6) Mod 7
    End Function

    ''' <summary>d 那一周的星期一。</summary>
    Private Shared Function Zhouyi(ByVal d As Date) As Date
        ' Sunday has (0 + 6) Mod 7 = 6, so it steps back six days to Monday.
        Return d.AddDays(-((d.DayOfWeek + 6) Mod 7))
    End Function

    ''' <summary>新库：三节课，开学时间，分单双周，时钟推迟到今天的 shike 时刻。</summary>
    Private Shared Sub Kebiaoku(ByVal kaixue As Date, ByVal danshuang As String, ByVal shike As TimeSpan)
        XinKu()
        Dim jie = {"'08:00','08:45','第一节'", "'09:45','10:30','第二节'", "'10:40','11:25','第三节'"}
        For r = 0 To 2
            ' Each row holds start, end and lesson name, then the fourteen day columns 3..16, then
            ' r as 排序.
            Dim sql = "insert into kebiao values(" & jie(r)
            For c = 3 To 16
                sql &= ",'" & Ke(r, c) & "'"
            Next
            Zhixing(sql & "," & r & ")")
        Next
        Zhixing("update shezhi set 值='" & kaixue.ToString("yyyy-MM-dd") & "' where 项目='开学时间'")
        Zhixing("update shezhi set 值='" & danshuang & "' where 项目='分单双周'")
        ' The value is the seconds from now to today's shike, rounded up, so the app's clock reads
        ' shike or just after it; at 09:00:00.3 with shike 10:00, 3599.7 becomes 3600.
        Zhixing("update shezhi set 值='" & Math.Ceiling((Today.Add(shike) - Now).TotalSeconds) & "' where 项目='时间推迟'")
    End Sub

    Private Shared Sub Tick()
        ' Calls the private Timer1 handler directly, so each call advances the main window exactly
        ' one tick.
        Diaoyong(frmmain, "Timer1_Tick", Nothing, EventArgs.Empty)
    End Sub

    Private Shared Sub Xinchuangkou()
        frmmain = New main
        frmmain.Show()
    End Sub

    ''' <summary>倒计时标签比 daoshi 少 0 到 2 秒（测试本身要走时间）。</summary>
    Private Shared Sub Daojishi(ByVal daoshi As TimeSpan)
        ' Time passes between setting the delay and reading the label, so the label can only be
        ' shorter than daoshi.
        Assert.InRange((daoshi - TimeSpan.Parse(frmmain.lbldaojishi.Text)).TotalSeconds, 0, 2)
    End Sub

    <Fact>
    Public Sub M1_首页显示日期周次和今日课表()
        ' A start on Monday two weeks back makes today week 3; at 10:00 the second lesson (09:45
        ' to 10:30) is running with 30 minutes left.
        Kebiaoku(Zhouyi(Today).AddDays(-14), "否", New TimeSpan(10, 0, 0))
        Xinchuangkou()
        Tick()
        Assert.Equal(Format(Today, "yyyy年MM月dd日 dddd"), frmmain.lblriqi.Text)
        Assert.Equal("3", frmmain.lbldijizhou.Text)
        Assert.Equal("单周", frmmain.lbldanshuang.Text)
        Assert.StartsWith("10:00:0", frmmain.lblshijian.Text)
        Assert.Equal("第二节", frmmain.lblzhengjinxing.Text)
        Daojishi(New TimeSpan(0, 30, 0))
        Assert.Equal("第三节", frmmain.lbljijiang.Text)
        ' lblyouke1 shows the running lesson and lblyouke2 the next one, both taken from today's
        ' column.
        Assert.Equal(Ke(1, Lie()), frmmain.lblyouke1.Text)
        Assert.Equal(Ke(2, Lie()), frmmain.lblyouke2.Text)
        ' At 10:00 only the third lesson is listed; the finished first lesson and the running
        ' second lesson are left out.
        Assert.Single(frmmain.listkebiao.Items)
        Assert.StartsWith("10:40―11:25  第三节", frmmain.listkebiao.Items(0))
        Assert.EndsWith(Ke(2, Lie()), frmmain.listkebiao.Items(0))
        frmmain.Dispose()
    End Sub

    <Fact>
    Public Sub 周次从开学那周的星期一数起_偶数周为双周()
        ' With these start dates, today and this Monday give week 1. Last Sunday, Wednesday and
        ' Monday give week 2. This Monday minus 20 days, a Tuesday, gives week 4.
        Dim kaixue = {Today, Zhouyi(Today), Zhouyi(Today).AddDays(-1), Zhouyi(Today).AddDays(-5), Zhouyi(Today).AddDays(-7), Zhouyi(Today).AddDays(-20)}
        For Each d In kaixue
            Kebiaoku(d, "否", New TimeSpan(12, 0, 0))
            Xinchuangkou()
            Dim zhou = (Zhouyi(Today) - Zhouyi(d)).Days \ 7 + 1
            Assert.Equal(zhou.ToString, frmmain.lbldijizhou.Text)
            Tick()
            ' The week is checked both straight after startup and after a tick, so both paths must
            ' compute the same value.
            Assert.Equal(zhou.ToString, frmmain.lbldijizhou.Text)
            Assert.Equal(If(zhou Mod 2 = 0, "双周", "单周"), frmmain.lbldanshuang.Text)
            frmmain.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub 分单双周时双周读第10到16列_单周读第3到9列()
        For Each zhou In {2, 3}
            Kebiaoku(Zhouyi(Today).AddDays(-7 * (zhou - 1)), "是", New TimeSpan(10, 0, 0))
            Xinchuangkou()
            Tick()
            ' Week 2 is even, so the double-week column, today's column plus 7, is read.
            Dim c = Lie() + If(zhou = 2, 7, 0)
            Assert.Equal(Ke(1, c), frmmain.lblyouke1.Text)
            Assert.Equal(Ke(2, c), frmmain.lblyouke2.Text)
            Assert.EndsWith(Ke(2, c), frmmain.listkebiao.Items(0))
            frmmain.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub 上班前倒数到第一节_没课的节次不列出_下班后清空课表()
        ' At 06:57:55, the first lesson at 08:00 is 1:02:05 away.
        Kebiaoku(Today, "否", New TimeSpan(6, 57, 55))
        ' Marks today's first lesson as no class, so lblyouke2 shows "您没课！" and the lesson is left
        ' out of the list.
        Zhixing("update kebiao set " & {"星期一", "星期二", "星期三", "星期四", "星期五", "星期六", "星期日"}(Lie() - 3) & "='――――' where 排序=0")
        Xinchuangkou()
        Tick()
        Assert.Equal("还没到上班时间", frmmain.lblzhengjinxing.Text)
        Daojishi(New TimeSpan(1, 2, 5))
        Assert.Equal("第一节", frmmain.lbljijiang.Text)
        Assert.Equal("您没课！", frmmain.lblyouke2.Text)
        Assert.Equal(2, frmmain.listkebiao.Items.Count)
        Assert.StartsWith("09:45―10:30  第二节", frmmain.listkebiao.Items(0))
        frmmain.Dispose()

        ' The new offset lands at noon, after the last lesson ends at 11:25.
        Zhixing("update shezhi set 值='" & CLng((Today.AddHours(12) - Now).TotalSeconds) & "' where 项目='时间推迟'")
        Xinchuangkou()
        Tick()
        Assert.Equal("您已经下班了！好好休息！", frmmain.lblzhengjinxing.Text)
        Assert.Empty(frmmain.listkebiao.Items)
        frmmain.Dispose()
    End Sub

    ''' <summary>在一秒刚开始时把时钟推迟到今天的 t 时刻，然后走一下 Timer1（提醒和上课铃只认整秒）。</summary>
    Private Shared Sub Shike(ByVal t As TimeSpan)
        ' Sleeping to the start of the next second keeps the rounded offset from landing one
        ' second off.
        Threading.Thread.Sleep(1000 - Now.Millisecond)
        shijianyanchi = CLng((Today.Add(t) - Now).TotalSeconds).ToString
        Tick()
    End Sub

    <Fact>
    Public Sub 下班后到第二天早上第一节照样提醒和打上课铃()
        Kebiaoku(Today, "否", New TimeSpan(11, 0, 0))
        Xinchuangkou()
        Tick()
        Assert.Equal("第三节", frmmain.lblzhengjinxing.Text)
        Shike(New TimeSpan(20, 0, 0))
        ' The flag is cleared after the evening jump, so the next check proves that the 07:55 tick
        ' itself raised it.
        tixingflag = 0
        ' 07:55 is five minutes before the first lesson, which matches the default lead time of 5
        ' seen in tixingtiqian.
        Shike(New TimeSpan(7, 55, 0))
        Assert.Equal(1, tixingflag)
        Assert.Equal("08:00―08:45" & vbNewLine & "第一节" & vbNewLine & Ke(0, Lie()), tixingstr)
        Shike(New TimeSpan(8, 0, 0))
        Assert.EndsWith("system.mp3", frmmain.wmp1.URL)
        ' Reminder windows opened by the 07:55 tick are disposed so they do not stay open into
        ' later tests.
        For Each f In Application.OpenForms.OfType(Of frmtixing).ToList()
            f.Dispose()
        Next
        frmmain.Dispose()
    End Sub

    <Fact>
    Public Sub M3_提醒设置存入shezhi_下次启动读回()
        XinKu()
        Dim shengyin = Path.Combine(Path.GetTempPath, "提醒声音.mp3")
        Dim tishi = Path.Combine(Path.GetTempPath, "上课铃.wav")
        File.WriteAllText(shengyin, "")
        File.WriteAllText(tishi, "")
        Xinchuangkou()
        ' The lead time is picked while reminders are still on, because the next test shows it is
        ' not saved once chktixing is cleared.
        frmmain.comtixingtiqian.SelectedIndex = 2
        frmmain.chktixing.Checked = False
        frmmain.chktishi.Checked = False
        frmmain.chkshengyin.Checked = False
        ' The two file dialogs take the paths in queue order: the sound first, then the bell.
        Using d As New Duihua(shengyin, tishi)
            frmmain.cmdshengyin.PerformClick()
            frmmain.cmdtishi.PerformClick()
        End Using
        frmmain.Dispose()
        Assert.Equal("否", Cha("select 值 from shezhi where 项目='启用提醒'"))
        ' The stored lead time is the list index, not minutes; index 4 means 30 minutes in the
        ' next test.
        Assert.Equal("2", Cha("select 值 from shezhi where 项目='提前时间'"))

        ' Set to 1 beforehand, so the 0 below proves that startup reads it back from the saved
        ' setting.
        mp3tixing = 1
        Xinchuangkou()
        Assert.False(frmmain.chktixing.Checked)
        Assert.False(frmmain.chktishi.Checked)
        Assert.False(frmmain.chkshengyin.Checked)
        Assert.Equal(0, mp3tixing)
        Assert.Equal(2, frmmain.comtixingtiqian.SelectedIndex)
        Assert.Equal(shengyin, frmmain.txtdizhi.Text)
        Assert.Equal(shengyin, shengyindizhi)
        Assert.Equal(tishi, frmmain.txttishi.Text)
        frmmain.Dispose()
        File.Delete(shengyin)
        File.Delete(tishi)
    End Sub

    <Fact>
    Public Sub 声音文件已不在时用程序自带的_未启用提醒时不存提前时间()
        XinKu()
        Zhixing("update shezhi set 值='" & Path.Combine(Path.GetTempPath, "已删除.mp3") & "' where 项目='声音文件'")
        Xinchuangkou()
        ' A sound path that no longer exists falls back to 系统默认, while shengyindizhi points at a
        ' file that does exist.
        Assert.Equal("系统默认", frmmain.txtdizhi.Text)
        Assert.Equal("系统默认", frmmain.txttishi.Text)
        Assert.True(File.Exists(shengyindizhi))
        Assert.Equal(5, CInt(Ziduan(frmmain, "tixingtiqian")))
        frmmain.comtixingtiqian.SelectedIndex = 4
        Assert.Equal(30, CInt(Ziduan(frmmain, "tixingtiqian")))
        frmmain.chktixing.Checked = False
        ' Reminders are off, so this change is not saved, and the row keeps "4", the index stored
        ' when 30 minutes was chosen.
        frmmain.comtixingtiqian.SelectedIndex = 1
        Assert.Equal("4", Cha("select 值 from shezhi where 项目='提前时间'"))
        frmmain.Dispose()
    End Sub

    <Fact>
    Public Sub M4_切换分科_启动时选中记住的分科()
        XinKu()
        Zhixing("insert into fenke values('数学',2)")
        Xinchuangkou()
        ' Selecting a subject sets the title, sets bytefenke from the fenke row and sets strfenke.
        frmmain.listfenke.SelectedIndex = frmmain.listfenke.Items.IndexOf("数学")
        Assert.Equal("教师小助手——（数学）", frmmain.Text)
        Assert.Equal(2, CInt(bytefenke))
        Assert.Equal("数学", strfenke)
        frmmain.Dispose()

        ' With 分科记忆 set, startup selects that subject in the list by itself.
        Zhixing("update shezhi set 值='数学' where 项目='分科记忆'")
        Xinchuangkou()
        Assert.Equal("数学", frmmain.listfenke.Text)
        Assert.Equal(2, CInt(bytefenke))
        frmmain.Dispose()
    End Sub

    <Fact>
    Public Sub M9_锁屏两秒后关显示器_关机不出错()
        XinKu()
        Xinchuangkou()
        frmmain.cmdlockscreen.PerformClick()
        ' Each tick counts one of the two seconds: the flag survives the first tick and is cleared
        ' by the second.
        Assert.Equal(1, CInt(Ziduan(frmmain, "yanshiflag")))
        Tick()
        Assert.Equal(1, CInt(Ziduan(frmmain, "yanshiflag")))
        Tick()
        Assert.Equal(0, CInt(Ziduan(frmmain, "yanshiflag")))
        ' Only checks that shutdown runs without throwing.
        frmmain.cmdshutdown.PerformClick()
        frmmain.Dispose()
    End Sub

    <Fact>
    Public Sub M10_点托盘或显示恢复窗口_关窗不退出()
        XinKu()
        Xinchuangkou()
        frmmain.Hide()
        ' A right click leaves the hidden window hidden; only a left click restores it, in normal
        ' state.
        Diaoyong(frmmain, "NotifyIcon1_MouseClick", Nothing, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        Assert.False(frmmain.Visible)
        Diaoyong(frmmain, "NotifyIcon1_MouseClick", Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.True(frmmain.Visible)
        Assert.Equal(FormWindowState.Normal, frmmain.WindowState)
        frmmain.Hide()
        frmmain.显示ToolStripMenuItem.PerformClick()
        Assert.True(frmmain.Visible)
        frmmain.Close()
        ' Closing does not dispose the window, so it is disposed explicitly.
        Assert.False(frmmain.IsDisposed)
        frmmain.Dispose()
    End Sub

    <Fact>
    Public Sub M15_帮助菜单和托盘帮助打开帮助文件()
        XinKu()
        Xinchuangkou()
        frmmain.帮助ToolStripMenuItem.PerformClick()
        frmmain.帮助ToolStripMenuItem1.PerformClick()
        ' Only checks that both help entries run without throwing.
        frmmain.Dispose()
    End Sub

    <Fact>
    Public Sub 启动时加宽班级表的作业试卷记录和错误率()
        XinKu()
        ' The class table copies model's columns, and its name is registered in list, which
        ' startup reads.
        Zhixing("create table 高一（1）班 as select * from model")
        Zhixing("insert into 高一（1）班 (姓名,作业历史未完成,作业至今未完成,试卷历史有问题,试卷至今未处理,知识点,错误率) values('张三','" & shis(10) & "','" & shis(10) & "','" & shis(10) & "','" & shis(10) & "','无','无,无')")
        Zhixing("insert into list values('高一（1）班',1)")
        Xinchuangkou()
        ' Startup widens the records from shis(10) to shis(30) and appends wus(20) to 知识点 and 错误率,
        ' leaving zuoye, kaoshi and kaoshi2 at 30, 30 and 22.
        Assert.Equal(30, zuoye)
        Assert.Equal(30, kaoshi)
        Assert.Equal(22, kaoshi2)
        Assert.Equal(shis(30), Cha("select 作业历史未完成 from 高一（1）班"))
        Assert.Equal(shis(30), Cha("select 试卷至今未处理 from 高一（1）班"))
        Assert.Equal("无" & wus(20), Cha("select 知识点 from 高一（1）班"))
        Assert.Equal("无,无" & wus(20), Cha("select 错误率 from 高一（1）班"))
        ' The menu entry is enabled once a class table exists.
        Assert.True(frmmain.平时问题记录ToolStripMenuItem.Enabled)
        frmmain.Dispose()
    End Sub
End Class
