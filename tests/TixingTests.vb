' 提醒窗口 frmtixing：上课提醒（tixingflag=1）和定时任务的动作（tixingflag=2），经主窗口自己的计时器触发。

Public Class TixingTests
    Implements IDisposable

    ''' <summary>到 t 那一秒再调用主窗口的 Tick 处理程序（计时器按秒比较时间）。</summary>
    Friend Shared Sub DaoShiChufa(ByVal t As Date, ByVal chuli As String)
        ' Polls every 20 ms until the clock reaches t, then calls the handler once with sender
        ' Nothing and empty arguments.
        Do While Now < t
            Threading.Thread.Sleep(20)
        Loop
        Diaoyong(frmmain, chuli, Nothing, EventArgs.Empty)
    End Sub

    Friend Shared Function Tixing() As List(Of frmtixing)
        ' Returns every reminder window still open, in the order OpenForms holds them.
        Return Application.OpenForms.OfType(Of frmtixing).ToList()
    End Function

    ''' <summary>整秒，离现在 miao 秒后。</summary>
    Friend Shared Function Zhengmiao(ByVal miao As Integer) As Date
        Dim t = Now.AddSeconds(miao)
        ' Dropping the milliseconds gives a whole second: 10:00:00.700 plus 3 s is 10:00:03.700,
        ' returned as 10:00:03.000.
        Return t.AddMilliseconds(-t.Millisecond)
    End Function

    ''' <summary>第一节课（单周七天都是高一（1）班）在 t 的 5 分钟后开始；开主窗口，到 t 时走一次 Timer1，返回唯一弹出的提醒窗口。</summary>
    Private Shared Function Shangke(ByVal t As Date) As frmtixing
        ' Start is t + 5 minutes and end is t + 50 minutes, both as HH:mm:ss. With the default 5
        ' minute lead, the reminder falls due exactly at t.
        Zhixing("insert into kebiao values('" & Format(t.AddMinutes(5), "HH:mm:ss") & "','" & Format(t.AddMinutes(50), "HH:mm:ss") & "','第一节'," &
                "'高一（1）班','高一（1）班','高一（1）班','高一（1）班','高一（1）班','高一（1）班','高一（1）班'," &
                "'――――','――――','――――','――――','――――','――――','――――',0)")
        frmmain = New main
        frmmain.Show()
        DaoShiChufa(t, "Timer1_Tick")
        ' Assert.Single fails unless exactly one reminder window opened.
        Return Assert.Single(Tixing())
    End Function

    <Fact>
    Public Sub 上课前弹出节次和班级并播放提醒声音()
        XinKu()
        ' 提前时间默认 5 分钟：这一节在 5 分 3 秒后开始，3 秒后该提醒
        Dim t = Zhengmiao(3)
        Dim f = Shangke(t)
        Dim kaishi = Format(t.AddMinutes(5), "HH:mm:ss"), jieshu = Format(t.AddMinutes(50), "HH:mm:ss")
        ' The label joins start and end with ―, then puts the period name and the class on new
        ' lines.
        Assert.Equal(kaishi & "―" & jieshu & vbNewLine & "第一节" & vbNewLine & "高一（1）班", f.lbltixing.Text)
        Assert.Equal(shengyindizhi, f.wmp1.URL)
        Assert.EndsWith("tixing.mp3", f.wmp1.URL)
        Assert.Equal(WMPLib.WMPPlayState.wmppsPlaying, f.wmp1.playState)
    End Sub

    <Fact>
    Public Sub 不播放声音时上课提醒不出声()
        XinKu()
        Zhixing("update shezhi set 值='否' where 项目='播放声音'")
        Dim f = Shangke(Zhengmiao(3))
        ' With 播放声音 set to 否, no URL is given to the player.
        Assert.Null(f.wmp1.URL)
    End Sub

    <Fact>
    Public Sub 定时文字提醒各开一个窗口显示内容播放所给声音并各自关闭()
        XinKu()
        Dim t = Zhengmiao(3)
        Dim shengyin = IO.Path.Combine(Application.StartupPath, "wav", "system.mp3")
        ' 两个重复的任务同一秒到时，都会执行
        Zhixing("insert into dingshi values('上课','a','定时（时间）','" & Format(t, "HH:mm:ss") & "','文字提醒;带上教案;" & shengyin & "',1,1,'无')")
        Zhixing("insert into dingshi values('开会','b','定时（时间）','" & Format(t, "HH:mm:ss") & "','文字提醒;去会议室',1,1,'无')")
        frmmain = New main
        frmmain.Show()
        DaoShiChufa(t, "timertask_Tick")
        Dim fs = Tixing()
        Assert.Equal(2, fs.Count)
        Assert.Equal("带上教案", fs(0).lbltixing.Text)
        Assert.Equal(shengyin, fs(0).wmp1.URL)
        Assert.Equal(WMPLib.WMPPlayState.wmppsPlaying, fs(0).wmp1.playState)
        Assert.Equal("去会议室", fs(1).lbltixing.Text)
        Assert.Null(fs(1).wmp1.URL)
        ' Closing one reminder leaves the other open, because each window closes only itself.
        fs(0).cmdclose.PerformClick()
        Assert.Equal("去会议室", Assert.Single(Tixing()).lbltixing.Text)
    End Sub

    <Fact>
    Public Sub 关机重启注销任务经主窗口的退出Windows调用()
        XinKu()
        Dim t = Zhengmiao(3)
        For Each dongzuo In {"关    机", "重新启动", "注    销"}
            ' Each action name serves as both the title and the action text, spaces included.
            Zhixing("insert into dingshi values('" & dongzuo & "','','定时（时间）','" & Format(t, "HH:mm:ss") & "','" & dongzuo & "',1,1,'无')")
        Next
        frmmain = New main
        frmmain.Show()
        ' Windows API 的代替品不做事；Mono 把 Load 里的异常（如找不到 ExitWindowsEx）报在标准错误上
        Using e As New Stderr
            DaoShiChufa(t, "timertask_Tick")
            Assert.DoesNotContain("Exception", e.Neirong())
        End Using
        ' Each action still opens a reminder showing its own name.
        Assert.Equal({"关    机", "重新启动", "注    销"}, Tixing().Select(Function(f) f.lbltixing.Text).ToArray())
    End Sub

    ''' <summary>关掉提醒窗口和主窗口（定时任务的测试也用）。</summary>
    Friend Shared Sub Guanbi()
        For Each f In Tixing()
            f.Dispose()
        Next
        ' The ?. covers tests that never created main. Setting it to Nothing keeps a disposed form
        ' from reaching the next test.
        frmmain?.Dispose()
        frmmain = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Guanbi()
    End Sub
End Class
