' 热键（WM_HOTKEY 0-3）和静音按钮：音量命令经 SendMessage 发出，Ctrl+L 像锁屏按钮一样锁屏。
Imports System.IO
Imports System.Runtime.InteropServices

''' <summary>
''' 把进程的标准错误（文件描述符 2）暂时接到一个文件：SendMessage 的代替品（本机代码）、
''' rundll32.exe 的代替品（子进程）都写在那里。Console.Out 也转到这里：Mono 把窗体 Load 中的异常写在 Console.Out 上。
''' </summary>
Friend Class Stderr
    Implements IDisposable
    <DllImport("libc")> Private Shared Function dup(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function dup2(ByVal fd As Integer, ByVal fd2 As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function close(ByVal fd As Integer) As Integer
    End Function
    Private ReadOnly wenjian As String = Path.GetTempFileName()
    Private ReadOnly fs As New FileStream(wenjian, FileMode.Create, FileAccess.Write, FileShare.ReadWrite)
    ''' <summary>
    ''' Field initializers run in declaration order before the constructor body, so this copy of the
    ''' original descriptor 2 is taken before New redirects it.
    ''' </summary>
    Private ReadOnly jiu As Integer = dup(2)
    Private ReadOnly yuanOut As TextWriter = Console.Out

    Public Sub New()
        ' Descriptor 2 now refers to the temp file, so native writes and child-process writes to
        ' standard error land there.
        dup2(fs.SafeFileHandle.DangerousGetHandle.ToInt32, 2)
        Console.SetOut(Console.Error)
    End Sub

    ''' <summary>到现在为止写进来的文字；等 denghou 里的文字出现，最多 3 秒（子进程是异步的）。</summary>
    Public Function Neirong(Optional ByVal denghou As String = Nothing) As String
        Dim s As String = ""
        ' Each pass rereads the whole file with ReadWrite sharing, because fs keeps it open for
        ' writing. Sixty passes of 50 ms give the three-second limit, and if the text never shows
        ' up the last read is returned anyway.
        For k = 1 To 60
            Using r As New StreamReader(New FileStream(wenjian, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                s = r.ReadToEnd()
            End Using
            If denghou Is Nothing OrElse s.Contains(denghou) Then Exit For
            Threading.Thread.Sleep(50)
        Next
        Return s
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Console.SetOut(yuanOut)
        ' Descriptor 2 must point back at the saved copy before that copy is closed, or the
        ' original standard error would be lost.
        dup2(jiu, 2)
        close(jiu)
        fs.Dispose()
        File.Delete(wenjian)
    End Sub
End Class

Public Class HotkeyTests
    Implements IDisposable

    Private Shared Sub Rejian(ByVal id As Integer)
        ' Feeds a message with code &H312 and the hotkey number as wParam straight into the form's
        ' private WndProc.
        Diaoyong(frmmain, "WndProc", Message.Create(frmmain.Handle, &H312, New IntPtr(id), IntPtr.Zero))
    End Sub

    <Fact>
    Public Sub 热键和静音按钮发出音量命令()
        XinKu()
        frmmain = New main
        frmmain.Show()
        Using e As New Stderr
            Rejian(0)
            Rejian(1)
            Rejian(2)
            frmmain.cmdmute.PerformClick()
            ' SendMessage (窗口, 0x319 即 WM_APPCOMMAND, wParam, lParam)：命令在 lParam 的高 16 位
            Dim mingling = e.Neirong().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).
                Where(Function(x) x.Contains(", 0x319, ")).Select(Function(x) x.Substring(x.LastIndexOf(" ") + 1)).ToArray()
            ' The order follows hotkeys 0, 1 and 2, then the mute button; hotkey 2 and the button
            ' send the same value.
            Assert.Equal({"0xa0000)", "0x90000)", "0x80000)", "0x80000)"}, mingling)
        End Using
    End Sub

    <Fact>
    Public Sub CtrlL热键像锁屏按钮一样锁屏()
        XinKu()
        frmmain = New main
        frmmain.Show()
        frmmain.Hide()
        Using e As New Stderr
            Rejian(3)
            ' Waits for LockWorkStation because rundll32.exe runs as a child process and writes
            ' asynchronously.
            Assert.Contains("rundll32.exe user32.dll,LockWorkStation", e.Neirong("LockWorkStation"))
        End Using
        ' The hotkey leaves yanshiflag at 1, the same value the lock button sets in MainTests.
        Assert.Equal(1, CInt(Ziduan(frmmain, "yanshiflag")))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frmmain?.Dispose()
        frmmain = Nothing
    End Sub
End Class
