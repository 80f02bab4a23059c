' 代替品：网络时间服务器（daytime 协议，RFC 867，TCP）。本机连不到真的时间服务器，这个小程序在
' 127.0.0.1 上听，每来一个连接就回答一行时间（NIST 的格式，UTC）然后断开。时间取本机时钟，
' 可以加上启动时给的偏移，好让“网络时间”和本机时间有差。
' 用法：mono daytime.exe [端口] [偏移秒数]
'   端口默认 1313（src/App.config 的 DaytimePort）；偏移为正时回答的时间比本机快。
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module Fuwuqi
    Sub Main(ByVal args() As String)
        Dim duankou As Integer = If(args.Length > 0, CInt(args(0)), 1313)
        Dim pianyi As Double = If(args.Length > 1, CDbl(args(1)), 0)
        Dim jianting As New TcpListener(IPAddress.Loopback, duankou)
        jianting.Start()
        Console.WriteLine("daytime 服务器在 127.0.0.1:" & duankou & " 上，偏移 " & pianyi & " 秒")
        Do
            Using c As TcpClient = jianting.AcceptTcpClient()
                Dim t As DateTime = DateTime.UtcNow.AddSeconds(pianyi)
                Dim mjd As Integer = (t.Date - New DateTime(1858, 11, 17)).Days
                ' The fields after the time are fixed here; NIST fills them with its
                ' daylight-saving, leap-second and health state.
                Dim hang As String = vbLf & mjd & " " & t.ToString("yy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & " 00 0 0   0.0 UTC(NIST) *" & vbLf
                Dim b() As Byte = Encoding.ASCII.GetBytes(hang)
                c.GetStream.Write(b, 0, b.Length)
            End Using
        Loop
    End Sub
End Module
