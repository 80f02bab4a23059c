' 定时任务（提醒页）和每日必做（右键菜单 ContextMenuStrip3），经主窗口自己的处理程序。
Public Class TaskTests
    Implements IDisposable

    ''' <summary>像 timertask 一样每隔一会儿扫描任务，但只在它开着时；直到弹出第 n 个提醒窗口，最多 5 秒。</summary>
    Private Shared Sub JishiqiZou(ByVal n As Integer)
        ' Polls for at most 5 seconds, sleeping 100 ms between rounds. A timeout does not fail
        ' here; the caller's assertions do.
        Dim dao = Now.AddSeconds(5)
        Do While TixingTests.Tixing().Count < n AndAlso Now < dao
            ' The handler is called only while the timer is enabled, so a scan that stopped the
            ' timer is not repeated, as with a real timer.
            If frmmain.timertask.Enabled Then Diaoyong(frmmain, "timertask_Tick", Nothing, EventArgs.Empty)
            Threading.Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>选中 list 中的 xiang（Nothing 不选），在 list 上弹出右键菜单（其 Opening 事件记下菜单属于哪个列表）。</summary>
    Private Shared Sub Caidan(ByVal list As ListBox, ByVal xiang As String)
        ' Clearing first makes Nothing mean no selection rather than a leftover one.
        list.ClearSelected()
        If xiang IsNot Nothing Then list.SelectedIndex = list.Items.IndexOf(xiang)
        ' 像在列表上点右键一样：给列表发 WM_CONTEXTMENU，参数是屏幕坐标
        Dim p = list.PointToScreen(New Drawing.Point(5, 5))
        ' Control.WndProc is protected, so it is invoked by reflection. lParam packs X into the
        ' low 16 bits and Y above them; for example (100, 200) gives 100 Or 13107200 = 13107300.
        GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(list, {Message.Create(list.Handle, &H7B, list.Handle, New IntPtr(p.X Or (p.Y << 16)))})
    End Sub

    ''' <summary>库中每日必做的各项（列表是排序的，顺序不比）。</summary>
    Private Shared Sub Baocun(ParamArray xiang() As String)
        ' 每日必做 is stored as one comma-separated value. Strict equivalence needs the same items
        ' with none extra, in any order.
        Assert.Equivalent(xiang, CStr(Cha("select 值 from shezhi where 项目='每日必做'")).Split(","c), strict:=True)
    End Sub

    <Fact>
    Public Sub 新库上添加或启动的倒计时任务会触发()
        XinKu()
        frmmain = New main
        frmmain.Show()
        ' 新库没有执行中的任务，timertask 扫描一次就自己停了
        Diaoyong(frmmain, "timertask_Tick", Nothing, EventArgs.Empty)
        Assert.False(frmmain.timertask.Enabled)
        ' frmtaskadd 添加一个立即执行的 2 秒倒计时
        frmmain.listfresh("-1,下课,d,倒计时,00:00:02,文字提醒;该下课了,1,0,无")
        frmmain.lsttask.SelectedIndex = 0
        JishiqiZou(1)
        Assert.Equal("该下课了", Assert.Single(TixingTests.Tixing()).lbltixing.Text)
        ' Once the task has fired, 开始 is written back as 0 in dingshi.
        Assert.Equal(0L, Cha("select 开始 from dingshi where 标题='下课'"))
        ' 执行一次后停了；在列表上再点"执行"
        Diaoyong(frmmain, "timertask_Tick", Nothing, EventArgs.Empty)
        Assert.False(frmmain.timertask.Enabled)
        Assert.Equal("执行", frmmain.cmdtransact.Text)
        ' JishiqiZou ticks only while the timer is on, so a second reminder shows that 执行 started
        ' the timer again.
        frmmain.cmdtransact.PerformClick()
        JishiqiZou(2)
        Assert.Equal(2, TixingTests.Tixing().Count)
    End Sub

    ''' <summary>点 caidan（添加或修改）打开任务窗口，窗口出来后对它做 zuo（zuo 要关掉它）。</summary>
    Private Shared Sub Renwuchuangkou(ByVal caidan As ToolStripMenuItem, ByVal zuo As Action(Of frmtaskadd))
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of frmtaskadd).FirstOrDefault()
                                   If f Is Nothing Then Return
                                   ' Stopping before zuo runs keeps a later tick from acting on
                                   ' the same window while zuo is still working with it.
                                   t.Stop()
                                   zuo(f)
                               End Sub
            t.Start()
            caidan.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub 任务中的逗号和提醒内容中的分号保存后原样读回()
        XinKu()
        frmmain = New main
        frmmain.Show()
        ' Tab index 1 is the reminder tab, where cmdadd and cmdamend act on timed tasks.
        frmmain.TabControl1.SelectedIndex = 1
        Renwuchuangkou(frmmain.cmdadd, Sub(f)
                                           f.txttitle.Text = "开会,三楼"
                                           f.txtdescription.Text = "带,本子"
                                           f.txttext.Text = "去,会议室;带笔"
                                           f.cmdok.PerformClick()
                                           f.cmdcancel.PerformClick()
                                       End Sub)
        ' Commas in the title and description survive the save as whole values, found here by an
        ' exact match.
        Assert.Equal("倒计时", Cha("select 方式 from dingshi where 标题='开会,三楼' and 描述='带,本子'"))
        ' 重新启动后，详情和修改窗口里都是原样；改了再存
        frmmain.Dispose()
        frmmain = New main
        frmmain.Show()
        frmmain.TabControl1.SelectedIndex = 1
        Assert.Equal("文字提醒:去,会议室;带笔", frmmain.lblact.Text)
        Dim yuan As String = Nothing
        Renwuchuangkou(frmmain.cmdamend, Sub(f)
                                             ' The fields the amend window loads are joined with |
                                             ' so one comparison checks them all against the saved
                                             ' values.
                                             yuan = f.txttitle.Text & "|" & f.txtdescription.Text & "|" & f.comactmode.Text & "|" & f.txttext.Text
                                             f.txttext.Text &= ",早到"
                                             f.dtp1.Value = Today.AddSeconds(1)
                                             f.cmdok.PerformClick()
                                         End Sub)
        Assert.Equal("开会,三楼|带,本子|倒计时|去,会议室;带笔", yuan)
        frmmain.Dispose()
        frmmain = New main
        frmmain.Show()
        Assert.Equal("开会,三楼", frmmain.lsttask.Text)
        Assert.Equal("文字提醒:去,会议室;带笔,早到", frmmain.lblact.Text)
        ' 执行后到时，提醒窗口里也是原样
        frmmain.cmdtransact.PerformClick()
        JishiqiZou(1)
        Assert.Equal("去,会议室;带笔,早到", Assert.Single(TixingTests.Tixing()).lbltixing.Text)
    End Sub

    <Fact>
    Public Sub 添加窗口开着时有任务到时仍是添加()
        XinKu()
        Dim t = TixingTests.Zhengmiao(2)
        Zhixing("insert into dingshi values('上课','a','定时（时间）','" & Format(t, "HH:mm:ss") & "','文字提醒;带上教案',1,1,'无')")
        frmmain = New main
        frmmain.Show()
        frmmain.TabControl1.SelectedIndex = 1
        Renwuchuangkou(frmmain.cmdadd, Sub(f)
                                           ' The insert above made 上课 due at t. Firing the tick
                                           ' while the add window is open checks that the reminder
                                           ' does not disturb the pending add.
                                           TixingTests.DaoShiChufa(t, "timertask_Tick")
                                           f.txttitle.Text = "开会"
                                           f.cmdok.PerformClick()
                                           f.cmdcancel.PerformClick()
                                       End Sub)
        Assert.Equal("带上教案", Assert.Single(TixingTests.Tixing()).lbltixing.Text)
        ' Both titles exist, so the add saved a new row instead of overwriting 上课.
        Assert.Equal(2L, Cha("select count(*) from dingshi where 标题 in ('上课','开会')"))
    End Sub

    <Fact>
    Public Sub 同一秒到时的一次性任务各触发一次且计时器继续()
        XinKu()
        Dim t = TixingTests.Zhengmiao(3)
        ' 周会 is due on t's weekday at t's time, 午休 an hour after t, and 班会 on t's exact date and
        ' time.
        Zhixing("insert into dingshi values('周会','a','定时（星期）','" & CInt(t.DayOfWeek) & ";" & Format(t, "HH:mm:ss") & "','文字提醒;开周会',1,0,'无')")
        Zhixing("insert into dingshi values('午休','b','定时（时间）','" & Format(t.AddHours(1), "HH:mm:ss") & "','文字提醒;休息',1,1,'无')")
        Zhixing("insert into dingshi values('班会','c','定时（年月日）','" & Format(t, "yyyy年MM月dd日 HH:mm:ss") & "','文字提醒;开班会',1,0,'无')")
        frmmain = New main
        frmmain.Show()
        Dim neirong = Function() TixingTests.Tixing().Select(Function(f) f.lbltixing.Text).ToArray()
        TixingTests.DaoShiChufa(t, "timertask_Tick")
        ' Only the two tasks due at t fire; 午休 is not due yet.
        Assert.Equal({"开周会", "开班会"}, neirong())
        ' 同一秒再扫一次，不会再触发
        Diaoyong(frmmain, "timertask_Tick", Nothing, EventArgs.Empty)
        Assert.Equal({"开周会", "开班会"}, neirong())
        Assert.Equal(0L, Cha("select 开始 from dingshi where 标题='周会'"))
        Assert.Equal(0L, Cha("select 开始 from dingshi where 标题='班会'"))
        ' 午休 is still pending, so the timer stays on after the two one-time tasks have fired.
        Assert.True(frmmain.timertask.Enabled)
    End Sub

    <Fact>
    Public Sub 每日必做经右键菜单添加修改删除并保存()
        XinKu()
        frmmain = New main
        frmmain.Show()
        ' 菜单在任务列表上才有“执行”
        frmmain.TabControl1.SelectedIndex = 1
        Caidan(frmmain.lsttask, Nothing)
        ' The menu's Opening handler sets availability by list: 执行 and its separator show only on
        ' lsttask.
        Assert.True(frmmain.cmdtransact.Available AndAlso frmmain.ToolStripSeparator7.Available)
        frmmain.TabControl1.SelectedIndex = 2
        Caidan(frmmain.listnodo, Nothing)
        Assert.False(frmmain.cmdtransact.Available OrElse frmmain.ToolStripSeparator7.Available)
        ' Duihua supplies 开会 as the text of the new item.
        Using d As New Duihua("开会")
            frmmain.cmdadd.PerformClick()
        End Using
        Baocun("备课", "批改作业", "开会")
        ' Amend renames the item selected before the menu opens, here 开会.
        Caidan(frmmain.listnodo, "开会")
        Using d As New Duihua("开班会")
            frmmain.cmdamend.PerformClick()
        End Using
        Baocun("备课", "批改作业", "开班会")
        ' 没选中时双击什么也不做；双击标为完成，完成列表上的项也能修改、删除
        frmmain.listnodo.ClearSelected()
        Diaoyong(frmmain, "listnodo_DoubleClick", Nothing, EventArgs.Empty)
        Assert.Equal(0, frmmain.listhavedone.Items.Count)
        frmmain.listnodo.SelectedIndex = frmmain.listnodo.Items.IndexOf("备课")
        ' Double-clicking 备课 moves it to listhavedone, where the next menu is opened.
        Diaoyong(frmmain, "listnodo_DoubleClick", Nothing, EventArgs.Empty)
        Caidan(frmmain.listhavedone, "备课")
        Assert.False(frmmain.cmdtransact.Available)
        Using d As New Duihua("备好课")
            frmmain.cmdamend.PerformClick()
        End Using
        Baocun("批改作业", "开班会", "备好课")
        Caidan(frmmain.listhavedone, "备好课")
        ' Delete removes the item selected in the list the menu was opened on, here 备好课 in
        ' listhavedone.
        frmmain.cmddel.PerformClick()
        Baocun("批改作业", "开班会")
        ' 重新启动后都回到未完成列表
        frmmain.Dispose()
        frmmain = New main
        frmmain.Show()
        ' After the restart both saved items are back in listnodo, so being done does not carry
        ' over.
        Assert.Equivalent({"批改作业", "开班会"}, frmmain.listnodo.Items.Cast(Of String).ToArray(), strict:=True)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closes reminder windows and main after every test, including tests that fail midway.
        TixingTests.Guanbi()
    End Sub
End Class
