Imports System.Configuration
Imports System.Net.Sockets
Imports System.Runtime.InteropServices

''' <summary>
''' 网络校时：按 daytime 协议（RFC 867，TCP）向时间服务器要一行时间。服务器的地址和端口是
''' .config 里的 DaytimeServer、DaytimePort。回答用 NIST 的格式：
''' "JJJJJ YY-MM-DD HH:MM:SS TT L H msADV UTC(NIST) *"，JJJJJ 为修正儒略日，时间为 UTC。
''' </summary>
Public Class Daytime
    Public Shared LastSysTime As DateTime      '收到回答时本机的时间（UTC）
    Private Shared wangluoshijian As DateTime  '服务器回答的时间（UTC）

    ''' <summary>
    ''' Sequential layout keeps the eight 16-bit fields in declared order, which is the order Win32
    ''' SYSTEMTIME expects.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Private Structure SYSTEMTIME
        Public wYear, wMonth, wDayOfWeek, wDay, wHour, wMinute, wSecond, wMilliseconds As Short
    End Structure
    Private Declare Function SetSystemTime Lib "kernel32.dll" (ByRef lpSystemTime As SYSTEMTIME) As Boolean

    ''' <summary>
    ''' 连接服务器，读出它回答的时间（UTC）。连不上时抛出 SocketException。
    ''' </summary>
    Public Shared Function GetTime() As DateTime
        Dim huida As String
        Using client As New TcpClient(ConfigurationManager.AppSettings("DaytimeServer"), CInt(ConfigurationManager.AppSettings("DaytimePort")))
            '服务器写完一行就断开，读到结束为止
            huida = New IO.StreamReader(client.GetStream, Text.Encoding.ASCII).ReadToEnd()
        End Using
        ' This is read right after the reply arrives and pairs with wangluoshijian, so
        ' SetWindowsClock can add the time elapsed since then. GetTime must therefore run first.
        LastSysTime = DateTime.UtcNow
        ' Splitting on spaces and line breaks, with empties dropped, puts the modified Julian day
        ' in d(0) and the time in d(2). The YY-MM-DD field is ignored.
        Dim d() As String = huida.Split(New Char() {" "c, ControlChars.Lf, ControlChars.Cr}, StringSplitOptions.RemoveEmptyEntries)
        ' This is midnight of day d(0) plus d(2). For example, "12:34:56" adds 12 h 34 min 56 s.
        wangluoshijian = New DateTime(1858, 11, 17, 0, 0, 0, DateTimeKind.Utc).AddDays(CInt(d(0))) + TimeSpan.Parse(d(2))
        Return wangluoshijian
    End Function

    ''' <summary>
    ''' a 比 b 快的秒数（整秒，服务器的时间只到秒）。
    ''' </summary>
    Public Shared Function SecondsDifference(ByVal a As DateTime, ByVal b As DateTime) As Integer
        ' Math.Round rounds halves to even, so 1.5 s gives 2 and 2.5 s also gives 2.
        Return CInt(Math.Round((a - b).TotalSeconds))
    End Function

    ''' <summary>
    ''' 把系统时钟设为网络时间（加上收到回答以后过去的时间）。
    ''' </summary>
    Public Shared Sub SetWindowsClock()
        ' Example: a reply of 10:00:00 that was received 3 s earlier gives 10:00:03 UTC, which
        ' matches the UTC input SetSystemTime takes.
        Dim t As DateTime = wangluoshijian + (DateTime.UtcNow - LastSysTime)
        Dim st As New SYSTEMTIME With {.wYear = t.Year, .wMonth = t.Month, .wDayOfWeek = t.DayOfWeek, .wDay = t.Day,
            .wHour = t.Hour, .wMinute = t.Minute, .wSecond = t.Second, .wMilliseconds = t.Millisecond}
        SetSystemTime(st)
    End Sub
End Class
