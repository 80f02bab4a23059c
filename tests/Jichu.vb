' 测试共用：每个测试一个新的 students.mdb（由 src/data/schema.sql 建），以及自动应答程序弹出的对话框。
Imports System.IO
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Jichu
    ''' <summary>在程序目录建一个新的 students.mdb 并像启动时一样打开 con。</summary>
    Public Sub XinKu()
        ' The shared connection is closed and the pools are cleared before the file is deleted, so
        ' no connection still points at the old database when it is rebuilt.
        If con IsNot Nothing Then con.Close()
        Dim mdb = Path.Combine(Application.StartupPath, "students.mdb")
        SqliteConnection.ClearAllPools()
        If File.Exists(mdb) Then File.Delete(mdb)
        Using c As New SqliteConnection("Data Source=" & mdb & ";Version=3")
            c.Open()
            ' The whole schema script is sent as one command, and lianjie runs only after the file
            ' has been rebuilt.
            Using cmd As New SqliteCommand(File.ReadAllText(Path.Combine(Application.StartupPath, "schema.sql")), c)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        lianjie()
    End Sub

    ''' <summary>直接读库，用来核对窗体写进去的数据。</summary>
    Public Function Cha(ByVal sql As String) As Object
        ' Opens its own connection for each call and returns the first column of the first row;
        ' SQLite counts come back as Long, hence 3L in the tests.
        Using c As New SqliteConnection("Data Source=" & Path.Combine(Application.StartupPath, "students.mdb") & ";Version=3")
            c.Open()
            Using cmd As New SqliteCommand(sql, c)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>调用窗体的私有方法（事件处理等）；它抛出的异常原样抛出。</summary>
    Public Function Diaoyong(ByVal f As Object, ByVal name As String, ByVal ParamArray canshu() As Object) As Object
        Try
            ' Looks up a non-public instance method by name; an unknown name yields Nothing, and
            ' the Invoke call then throws NullReferenceException.
            Return f.GetType.GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, canshu)
        Catch ex As Reflection.TargetInvocationException
            ' Unwrapping lets the tests see the form's own exception type instead of
            ' TargetInvocationException.
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>读窗体的私有字段。</summary>
    Public Function Ziduan(ByVal f As Object, ByVal name As String) As Object
        ' Returns the boxed value, which is why callers wrap it in CInt.
        Return f.GetType.GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    Public Sub Zhixing(ByVal sql As String)
        Using c As New SqliteConnection("Data Source=" & Path.Combine(Application.StartupPath, "students.mdb") & ";Version=3")
            c.Open()
            Using cmd As New SqliteCommand(sql, c)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub
End Module

''' <summary>
''' 应答对话框：消息框点默认按钮（队首是 "!按钮名" 时点那个按钮），输入框和文件对话框依次取队中的文字。
''' 所有消息框的正文记在 Xiaoxi 里。
''' </summary>
Public Class Duihua
    Implements IDisposable
    Public ReadOnly Xiaoxi As New List(Of String)
    Private ReadOnly daan As New Queue(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread and keeps ticking while a modal dialog runs its
    ''' own message loop, so it can answer dialogs that block PerformClick.
    ''' </summary>
    Private WithEvents t As New Timer With {.Interval = 50}

    Public Sub New(ParamArray answers() As String)
        For Each a In answers
            daan.Enqueue(a)
        Next
        t.Start()
    End Sub

    Private Sub t_Tick(sender As Object, e As EventArgs) Handles t.Tick
        ' Takes a snapshot with ToList because clicking a button closes the form and changes
        ' OpenForms during the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            Dim buttons = f.Controls.OfType(Of Button)().ToList()
            If f.GetType.Name = "MessageBoxForm" Then
                Xiaoxi.Add(Ziduan(f, "msgbox_text"))
                Dim anniu As Button = buttons.First()
                ' A queued "!name" is consumed only by a message box; otherwise the first button
                ' is clicked and the queue is left alone.
                If daan.Count > 0 AndAlso daan.Peek.StartsWith("!") Then
                    Dim name = daan.Dequeue.Substring(1)
                    anniu = buttons.First(Function(x) x.Text = name)
                End If
                anniu.PerformClick()
            ElseIf f.GetType.Name = "DialogForm" Then
                ' The editable DropDown combo box is the file name box; an empty queue makes
                ' Dequeue throw here.
                Dim box = f.Controls.OfType(Of ComboBox)().First(Function(x) x.DropDownStyle = ComboBoxStyle.DropDown)
                box.Text = daan.Dequeue()
                buttons.First(Function(x) x.Text = "Save" OrElse x.Text = "Open" OrElse x.Text = "OK").PerformClick()
            ElseIf f.GetType.FullName = "System.Windows.Forms.Form" AndAlso f.Controls.OfType(Of TextBox).Count = 1 Then
                f.Controls.OfType(Of TextBox).First.Text = daan.Dequeue()
                buttons.First(Function(x) x.Text = "OK").PerformClick()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the timer keeps it from answering the dialogs of later tests.
        t.Stop()
        t.Dispose()
    End Sub
End Class
