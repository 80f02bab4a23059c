Imports System.Configuration
Imports System.Diagnostics
Imports System.IO
Imports System.Reflection

''' <summary>网络校时（main 的菜单 实用工具 > 网络校时），对 stubs/daytime 的代替服务器。</summary>
Public Class DaytimeTests
    Implements IDisposable
    Private fuwuqi As Process

    Public Sub New()
        ChengxuShezhi()
        XinKu()
        frmmain = New main
        frmmain.Show()
    End Sub

    ''' <summary>
    ''' 测试运行器的 .config 不是程序的：把程序 .config 里的 appSettings 加进 Mono 已读入的配置，
    ''' ConfigurationManager.AppSettings 就和程序里一样。
    ''' </summary>
    Private Shared Sub ChengxuShezhi()
        Dim xitong = GetType(ConfigurationManager).GetField("configSystem", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim peizhi As Configuration = xitong.GetType.GetProperty("Configuration", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(xitong)
        Dim chengxu = ConfigurationManager.OpenExeConfiguration(Path.Combine(Application.StartupPath, "教师小助手.exe"))
        For Each k As KeyValueConfigurationElement In chengxu.AppSettings.Settings
            peizhi.AppSettings.Settings.Remove(k.Key)
            peizhi.AppSettings.Settings.Add(k.Key, k.Value)
        Next
    End Sub

    ''' <summary>在设置的端口上启动代替服务器，回答的时间比本机快 pianyi 秒。</summary>
    Private Sub Qidong(ByVal pianyi As Integer)
        fuwuqi = Process.Start(New ProcessStartInfo(Path.Combine(Application.StartupPath, "daytime.exe"), ConfigurationManager.AppSettings("DaytimePort") & " " & pianyi) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        fuwuqi.StandardOutput.ReadLine()   '服务器开始听以后才写这一行
    End Sub

    ''' <summary>点 网络校时，答 是，返回出现过的消息框（Mono 下只记下按钮）。</summary>
    Private Function Xiaoshi() As List(Of String)
        Using d As New Duihua()
            frmmain.GetType.GetMethod("网络校时ToolStripMenuItem_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmmain, {Nothing, EventArgs.Empty})
            Return d.Xiaoxi
        End Using
    End Function

    <Fact>
    Public Sub 服务器快90秒时相差约90秒并能校准()
        Qidong(90)
        Assert.Equal({"Yes No", "OK"}, Xiaoshi())   '问校准吗，答是以后报已校准
        Dim t = Daytime.GetTime()
        Assert.Equal(DateTimeKind.Utc, t.Kind)
        Assert.InRange(Daytime.SecondsDifference(t, Daytime.LastSysTime), 89, 90)
        Assert.InRange((Daytime.LastSysTime - DateTime.UtcNow).TotalSeconds, -5, 0)
        Daytime.SetWindowsClock()   'SetSystemTime 经 .config 的 dllmap 到代替的函数，不抛异常
    End Sub

    <Fact>
    Public Sub 没有服务器时只给一条消息()
        Assert.Equal({"OK"}, Xiaoshi())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If fuwuqi IsNot Nothing Then
            fuwuqi.Kill()
            fuwuqi.WaitForExit()
        End If
        frmmain.Dispose()
    End Sub
End Class
