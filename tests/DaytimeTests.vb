Imports System.Configuration
Imports System.Diagnostics
Imports System.IO

''' <summary>网络校时（main 的菜单 实用工具 > 网络校时），对 stubs/daytime 的代替服务器。</summary>
Public Class DaytimeTests
    Implements IDisposable
    Private fuwuqi As Process

    Public Sub New()
        XinKu()
        ' frmmain is set here because Xiaoshi invokes the menu handler on it and Dispose disposes
        ' it.
        frmmain = New main
        frmmain.Show()
    End Sub

    ''' <summary>在设置的端口上启动代替服务器，回答的时间比本机快 pianyi 秒。</summary>
    Private Sub Qidong(ByVal pianyi As Integer)
        ' The port goes first and the offset second, the order daytime.exe reads them.
        ' UseShellExecute must be False for standard output to be redirected.
        fuwuqi = Process.Start(New ProcessStartInfo(Path.Combine(Application.StartupPath, "daytime.exe"), ConfigurationManager.AppSettings("DaytimePort") & " " & pianyi) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        fuwuqi.StandardOutput.ReadLine()   '服务器开始听以后才写这一行
    End Sub

    ''' <summary>点 网络校时，答 是，返回出现过的消息框。</summary>
    Private Function Xiaoshi() As List(Of String)
        Using d As New Duihua()
            Diaoyong(frmmain, "网络校时ToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            Return d.Xiaoxi
        End Using
    End Function

    <Fact>
    Public Sub 服务器快90秒时相差约90秒并能校准()
        Qidong(90)
        Dim xiaoxi = Xiaoshi()   '问校准吗，答是以后报已校准
        Assert.Equal(2, xiaoxi.Count)
        ' The reply carries whole seconds only, so a 90-second lead can read as 89.
        Assert.Matches("相差秒数：(89|90)", xiaoxi(0))
        Assert.StartsWith("已校准", xiaoxi(1))
        Dim t = Daytime.GetTime()
        Assert.Equal(DateTimeKind.Utc, t.Kind)
        Assert.InRange(Daytime.SecondsDifference(t, Daytime.LastSysTime), 89, 90)
        ' LastSysTime must be the local UTC time taken within the last five seconds, and not later
        ' than now.
        Assert.InRange((Daytime.LastSysTime - DateTime.UtcNow).TotalSeconds, -5, 0)
        Daytime.SetWindowsClock()   'SetSystemTime 经 .config 的 dllmap 到代替的函数，不抛异常
    End Sub

    <Fact>
    Public Sub 没有服务器时只给一条消息()
        ' No server is started in this test, so the connection fails and exactly one box may
        ' appear.
        Assert.StartsWith("网络校时失败", Assert.Single(Xiaoshi()))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If fuwuqi IsNot Nothing Then
            ' The server loops forever, so it is killed and then waited for, so that it is gone
            ' before the next test starts its own.
            fuwuqi.Kill()
            fuwuqi.WaitForExit()
        End If
        frmmain.Dispose()
    End Sub
End Class
