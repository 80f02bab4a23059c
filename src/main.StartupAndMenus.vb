' Startup, tray and menu handling for the main form. main_Load runs all its queries through the
' shared cmd and da. It reads settings from the shezhi table and fills the shared ds with list,
' bianqian, kebiao and dingshi. It then restores the last note group and note, the week display,
' the reminder and sound options, the timed tasks and four global hotkeys. Closing the window only
' minimizes it, and Resize then hides it, so the form lives in the tray until the NotifyIcon or
' the 显示 item brings it back. Each 退出 item saves state to shezhi, unregisters the hotkeys and ends
' the process. DoExitWin carries out the Reboot, PowerOff and LogoOff wrappers.
Imports System.IO
Imports System.Data.OleDb
Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens this process's token, enables the shutdown privilege, then calls ExitWindowsEx with
    ''' flg, which carries the EWX_ flags chosen by the three public wrappers. Each Win32 result is
    ''' stored in ok in turn.
    ''' </summary>
    Private Shared Sub DoExitWin(ByVal flg As Integer)
        Dim hproc As IntPtr = GetCurrentProcess()
        Dim htok As IntPtr = IntPtr.Zero
        Dim tp As TokPriv1Luid
        ' The rights needed to enable a privilege on this process token.
        Dim ok As Boolean = OpenProcessToken(hproc, TOKEN_ADJUST_PRIVILEGES Or TOKEN_QUERY, htok)
        ' The structure holds exactly one privilege, and LookupPrivilegeValue fills its Luid
        ' below.
        tp.Count = 1
        tp.Luid = 0
        ' Windows refuses ExitWindowsEx to a process without the shutdown privilege enabled, so
        ' this step must come before the call.
        tp.Attr = SE_PRIVILEGE_ENABLED
        ' Passing Nothing as the system name looks the privilege up on the local machine.
        ok = LookupPrivilegeValue(Nothing, SE_SHUTDOWN_NAME, tp.Luid)
        ' False keeps the other privileges as they are, and the zero length with null pointers
        ' asks for no copy of the previous state.
        ok = AdjustTokenPrivileges(htok, False, tp, 0, IntPtr.Zero, IntPtr.Zero)
        ok = ExitWindowsEx(flg, 0)
    End Sub

    Public Shared Sub Reboot()
        ' EWX_FORCE closes open programs without prompting.
        DoExitWin(EWX_REBOOT Or EWX_FORCE)
    End Sub

    Public Shared Sub PowerOff()
        DoExitWin(EWX_POWEROFF Or EWX_FORCE)
    End Sub

    Public Shared Sub LogoOff()
        ' A forced log off.
        DoExitWin(EWX_LOGOFF Or EWX_FORCE)
    End Sub

    ''' <summary>
    ''' Runs each time the form gains focus and repaints label and tab-page backgrounds. Tab page 0
    ''' and lblpaixu follow txtnotes, whose color main_Load takes from the note group, so they match
    ''' the open note, while pages 1 and 2 get a fixed RGB color.
    ''' </summary>
    Private Sub main_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        lblriqi.BackColor = Me.BackColor
        lbldijizhou.BackColor = Me.BackColor
        lbldanshuang.BackColor = Me.BackColor
        Label2.BackColor = Me.BackColor
        Label3.BackColor = Me.BackColor
        lblshijian.BackColor = Me.BackColor
        lblzhengjinxing.BackColor = Me.BackColor
        lbldaojishi.BackColor = Me.BackColor
        lbljijiang.BackColor = Me.BackColor
        TabControl1.TabPages(0).BackColor = txtnotes.BackColor
        lblpaixu.BackColor = txtnotes.BackColor
        TabControl1.TabPages(1).BackColor = Color.FromArgb(191, 219, 255)
        TabControl1.TabPages(2).BackColor = Color.FromArgb(191, 219, 255)
        TabControl2.TabPages(0).BackColor = Me.BackColor
        TabControl2.TabPages(1).BackColor = Me.BackColor
        lbldescription.ForeColor = Color.Yellow
        lblact.ForeColor = Color.Yellow
        lblmode.ForeColor = Color.Yellow
    End Sub
    ''' <summary>
    ''' The connection assigned to cmd must already be open, because ExecuteReader and ExecuteScalar
    ''' need an open connection. Later steps rely on earlier ones in this method, such as the week
    ''' count coming before the 单/双 label and kebiao being loaded before the timetable refresh.
    ''' </summary>
    Private Sub main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim reader As OleDbDataReader
        ' Timer1 is started unless twice equals 1.
        If twice <> 1 Then Timer1.Enabled = True

        Dim darray() As String
        '****************分科记忆*************************
        cmd.Connection = con
        cmd.CommandType = CommandType.Text
        cmd.CommandText = "select 分科 from fenke order by 标志"
        reader = cmd.ExecuteReader
        While reader.Read
            listfenke.Items.Add(reader(0))
        End While
        reader.Close()
        cmd.CommandText = "select 值 from shezhi where 项目='分科记忆'"

        ' The stored 分科记忆 value is fetched again on each pass and compared with each list item.
        ' The first match is selected, and with no match nothing is selected.
        For i As Integer = 0 To listfenke.Items.Count - 1
            If listfenke.Items.Item(i) = cmd.ExecuteScalar Then
                listfenke.SelectedIndex = i
                Exit For
            End If
        Next
        '*************通用ds*********
        cmd.CommandText = "select * from list"
        ' The same adapter is reused by swapping the command text, and each Fill adds a separately
        ' named table to ds.
        da.SelectCommand = cmd
        da.Fill(ds, "list")
        cmd.CommandText = "select * from bianqian"
        da.SelectCommand = cmd
        da.Fill(ds, "bianqian")
        '*************便签模块******************************
        dvbianqian.Table = ds.Tables("bianqian")
        cmd.CommandText = "select 值 from shezhi where 项目='最后组名'"
        zhumingindex = cmd.ExecuteScalar
        cmd.CommandText = "select 值 from shezhi where 项目='最后标签'"
        biaoqianindex = cmd.ExecuteScalar

        ' The group color is stored as an "r,g,b" string: "255,255,200" splits into three parts
        ' used as the red, green and blue components. Fewer than three parts throws.
        cmd.CommandText = "select 颜色 from bianqianzhuming where 排序=" & Val(zhumingindex)
        darray = Split(cmd.ExecuteScalar, ",")
        txtnotes.BackColor = Color.FromArgb(darray(0), darray(1), darray(2))
        cmd.CommandText = "select 便签组名 from bianqianzhuming where 排序=" & Val(zhumingindex)
        lblzhuming.Text = cmd.ExecuteScalar
        ' Shows only the notes of the current group, ordered by 序号. With 5 such notes, lblpaixu
        ' reads "/5" and comindex gets the items 1 to 5.
        dvbianqian.RowFilter = "分组 = " & Val(zhumingindex)
        dvbianqian.Sort = "序号"
        lblpaixu.Text = "/" & dvbianqian.Count
        For i As Integer = 1 To dvbianqian.Count
            comindex.Items.Add(i.ToString)
        Next
        ' biaoqianindex is a zero-based position in the view, while comindex shows it one-based,
        ' so a stored 2 appears as 3.
        comindex.Text = Val(biaoqianindex) + 1

        ' For a group marked "是" the note text is hidden and the password panel takes focus.
        ' Otherwise column 2 of the current row is shown.
        cmd.CommandText = "select 锁定 from bianqianzhuming where 排序=" & zhumingindex
        If cmd.ExecuteScalar = "是" Then

            pnl1.Visible = True
            txtnotes.Text = ""
            txtnotes.Enabled = False

            txtpwd.Focus()
        Else
            pnl1.Visible = False
            txtnotes.Enabled = True
            ' The stored index must be below dvbianqian.Count, or indexing the view throws.
            txtnotes.Text = dvbianqian.Item(Val(biaoqianindex))(2)
            txtnotes.Focus()
            txtnotes.Select(0, 0)
        End If
        '*****************时间推迟*********************
        cmd.CommandText = "select 值 from shezhi where 项目='时间推迟'"
        ' A number of seconds added to Now for both the displayed date and the week count.
        shijianyanchi = cmd.ExecuteScalar
        '*****************开学时间***************
        cmd.CommandText = "select 值 from shezhi where 项目='开学时间'"
        kaixueriqi = cmd.ExecuteScalar
        '**************主界面时间，日期部分*********************
        xianshiriqi = Format(Now.AddSeconds(Val(shijianyanchi)), "yyyy年MM月dd日 dddd")
        lblriqi.Text = xianshiriqi
        ' Counts Monday-started week boundaries from the start date and adds 1. A start on a
        ' Monday, viewed on the Wednesday of the following week, crosses one boundary, giving week
        ' 2, which the next step labels 双周.
        lbldijizhou.Text = DateDiff(DateInterval.WeekOfYear, Date.Parse(kaixueriqi), Now.AddSeconds(Val(shijianyanchi)), FirstDayOfWeek.Monday) + 1
        '**************************单双周计算***************************************************************
        If Val(lbldijizhou.Text) Mod 2 = 0 Then
            lbldanshuang.Text = "双周"
        Else
            lbldanshuang.Text = "单周"
        End If
        '*********************课表初始化********************************
        cmd.CommandText = "select * from kebiao order by 排序"
        da.SelectCommand = cmd
        da.Fill(ds, "kebiao")
        cmd.CommandText = "select 值 from shezhi where 项目='分单双周'"
        danshuangflag = cmd.ExecuteScalar
        ' These two calls run only after kebiao is in ds and danshuangflag has been read.
        jianyansub()
        kebiaofresh(0)
        '****************提醒启用********************
        comtixingtiqian.SelectedIndex = 0
        cmd.CommandText = "select 值 from shezhi where 项目='启用提醒'"
        ' Switches in shezhi are the text "是"; any other value counts as off.
        If cmd.ExecuteScalar = "是" Then
            chktixing.Checked = True
            tiqianfuzhi()
        Else
            chktixing.Checked = False
        End If
        cmd.CommandText = "select 值 from shezhi where 项目='提示音'"
        If cmd.ExecuteScalar = "是" Then
            chktishi.Checked = True
        Else
            chktishi.Checked = False
        End If
        cmd.CommandText = "select 值 from shezhi where 项目='播放声音'"
        If cmd.ExecuteScalar = "是" Then
            chkshengyin.Checked = True
            ' mp3tixing mirrors the checkbox as 1 or 0 for use elsewhere.
            mp3tixing = 1
        Else
            chkshengyin.Checked = False
            mp3tixing = 0
        End If
        '***************声音文件名**************
        cmd.CommandText = "select 值 from shezhi where 项目='声音文件'"
        ' A stored path is used only if the file exists. Otherwise the bundled file under the
        ' startup folder is used, and if that is also absent, shengyindizhi is left unchanged and
        ' the box shows 文件不存在.
        If File.Exists(cmd.ExecuteScalar) Then
            shengyindizhi = cmd.ExecuteScalar
            txtdizhi.Text = shengyindizhi
        Else
            If File.Exists(Application.StartupPath & "\wav\tixing.mp3") Then
                txtdizhi.Text = "系统默认"
                shengyindizhi = Application.StartupPath & "\wav\tixing.mp3"
            Else
                txtdizhi.Text = "文件不存在"
            End If
        End If
        cmd.CommandText = "select 值 from shezhi where 项目='提示音文件'"
        If File.Exists(cmd.ExecuteScalar) Then
            tishidizhi = cmd.ExecuteScalar
            txttishi.Text = tishidizhi
        Else
            If File.Exists(Application.StartupPath & "\wav\system.mp3") Then
                txttishi.Text = "系统默认"
                tishidizhi = Application.StartupPath & "\wav\system.mp3"
            Else
                txttishi.Text = "文件不存在"
            End If
        End If
        cmd.CommandText = "select 值 from shezhi where 项目='提前时间'"
        ' Val of the stored value becomes the list index, so a value outside the list's range
        ' throws.
        comtixingtiqian.SelectedIndex = Val(cmd.ExecuteScalar)
        '---------------定时系统---------------------------------
        '   连接定时s，提示音，启动按钮，
        '   定时器对象，定时到标志，计时器时间控制，初步修正
        cmd.CommandText = "select * from dingshi"
        da.SelectCommand = cmd
        da.Fill(ds, "dingshi")
        dv.Table = ds.Tables("dingshi")
        ' The view keeps only rows with 开始=1, so the countdown pass below touches active tasks
        ' only.
        dv.RowFilter = "开始=1"
        '----------------倒计时重定向-----------------------
        '***********************************************************
        '           读取一个内存对象中数据
        '***********************************************************
        For i As Integer = 0 To dv.Count - 1
            ' For a 倒计时 row, column 3 holds a "h:m:s" duration and column 7 receives the clock
            ' time it ends. "0:30:0" at 14:10:00 gives "14:40:00". The change is made in ds only.
            If dv.Item(i)(2) = "倒计时" Then
                darray = Split(dv.Item(i)(3), ":")
                dv.Item(i)(7) = Format(Now.AddHours(Val(darray(0))).AddMinutes(Val(darray(1))).AddSeconds(Val(darray(2))), "HH:mm:ss")
            End If
        Next
        '---------------------------------------------------------
        For i As Integer = 0 To ds.Tables("dingshi").Rows.Count - 1
            lsttask.Items.Add(ds.Tables("dingshi").Rows(i).Item(0))
        Next
        If lsttask.Items.Count <> 0 Then lsttask.SelectedIndex = 0
        showactstate()
        timertask.Enabled = True
        ' Alt+Up, Alt+Down, Alt+Right and Ctrl+L. Ids 0 to 3 tell the combinations apart when a
        ' hotkey message reaches this window.
        RegisterHotKey(Me.Handle, 0, MOD_ALT, Keys.[Up])
        RegisterHotKey(Me.Handle, 1, MOD_ALT, Keys.[Down])
        RegisterHotKey(Me.Handle, 2, MOD_ALT, Keys.[Right])
        RegisterHotKey(Me.Handle, 3, MOD_CONTROL, Keys.L)
        '********************************************************
        cmd.CommandText = "select 值 from shezhi where 项目='每日必做'"
        darray = Split(cmd.ExecuteScalar, ",")
        For i As Integer = 0 To darray.Length - 1
            listnodo.Items.Add(darray(i))
        Next
    End Sub

    ''' <summary>
    ''' Hiding a minimized form removes it from the taskbar, leaving only the tray icon to restore
    ''' it.
    ''' </summary>
    Private Sub main_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Hide()
        End If
    End Sub

    Private Sub NotifyIcon1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick
        If e.Button = MouseButtons.Left Then
            ' TopMost is set and then cleared so the restored window comes to the front without
            ' staying above other windows.
            Me.TopMost = True
            Me.Show()
            Me.WindowState = FormWindowState.Normal
            Me.TopMost = False
        End If
    End Sub
    Private Sub 显示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 显示ToolStripMenuItem.Click
        Me.TopMost = True
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        Me.TopMost = False
    End Sub


    ''' <summary>
    ''' Cancelling the close keeps the process alive in the tray. This is why the exit items must
    ''' use End.
    ''' </summary>
    Private Sub main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.WindowState = FormWindowState.Minimized
        e.Cancel = True
    End Sub
    Private Sub 退出ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出ToolStripMenuItem.Click

        txtnotes_Leave(sender, e) '菜单不取走焦点，先存正在编辑的便签
        ' Group and note indexes are written into the SQL text, while the 分科 name goes in as a
        ' parameter. Clearing the parameters before and after keeps the shared cmd clean for other
        ' queries.
        cmd.CommandText = "update shezhi set 值='" & zhumingindex.ToString & "' where 项目='最后组名'"
        cmd.ExecuteNonQuery()
        cmd.CommandText = "update shezhi set 值='" & biaoqianindex.ToString & "' where 项目='最后标签'"
        cmd.ExecuteNonQuery()
        cmd.CommandText = "update shezhi set 值=? where 项目='分科记忆'"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("值", listfenke.Text)
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()
        ' Ids 0 to 3 match the ones registered in main_Load.
        UnRegisterHotKey(Me.Handle, 0)
        UnRegisterHotKey(Me.Handle, 1)
        UnRegisterHotKey(Me.Handle, 2)
        UnRegisterHotKey(Me.Handle, 3)
        End
    End Sub


    Private Sub 帮助ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 帮助ToolStripMenuItem1.Click
        ' Opens the help file with hh.exe, using a path relative to the working directory.
        Shell("hh.exe 帮助文件.chm")

    End Sub

    Private Sub 查看更新ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 查看更新ToolStripMenuItem.Click
        Dim geren As New Frmhomepage
        geren.Show()
    End Sub

    Private Sub 平时问题记录ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 平时问题记录ToolStripMenuItem.Click
        ' bytefenke picks the current 分科. With no matching class rows, a warning is shown instead
        ' of opening Form1.
        cmd.CommandText = "select count(*) from list where 分科标志=" & bytefenke
        If cmd.ExecuteScalar = 0 Then
            MsgBox("该分科没有对应班级！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "提醒")
        Else
            Dim frmwenti As New Form1
            frmwenti.Show()
            平时问题记录ToolStripMenuItem.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Opens the score form and disables the item while it is open.
    ''' </summary>
    Private Sub 考试成绩处理ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 考试成绩处理ToolStripMenuItem.Click
        Dim frmchengji As New Form2
        frmchengji.Show()
        考试成绩处理ToolStripMenuItem.Enabled = False
    End Sub

    Private Sub 错误率统计ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 错误率统计ToolStripMenuItem.Click

        ' Same check against kaoshiname before opening the error statistics form.
        cmd.CommandText = "select count(*) from kaoshiname where 分科标志=" & bytefenke
        If cmd.ExecuteScalar = 0 Then
            MsgBox("该分科没有对应成绩表！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "提醒")
        Else
            Dim frmerrorstat As New frmerrorstat
            frmerrorstat.Show()
            错误率统计ToolStripMenuItem.Enabled = False
        End If


    End Sub

    Private Sub 数据管理ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 数据管理ToolStripMenuItem.Click
        Dim mingdan As New frmmingdan
        mingdan.Show()
        数据管理ToolStripMenuItem.Enabled = False
    End Sub

    Private Sub 相关设置ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 相关设置ToolStripMenuItem.Click
        Dim help As New frmhelp
        help.Show()
        相关设置ToolStripMenuItem.Enabled = False
    End Sub

    Private Sub 帮助ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 帮助ToolStripMenuItem.Click
        Shell("hh.exe 帮助文件.chm")
    End Sub

    ''' <summary>
    ''' The same save and shutdown steps as the other 退出 handler, so the two must be changed
    ''' together.
    ''' </summary>
    Private Sub 退出ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出ToolStripMenuItem1.Click
        '****************按顺序排序便签********************
        txtnotes_Leave(sender, e)
        cmd.CommandText = "update shezhi set 值='" & zhumingindex.ToString & "' where 项目='最后组名'"
        cmd.ExecuteNonQuery()
        cmd.CommandText = "update shezhi set 值='" & biaoqianindex.ToString & "' where 项目='最后标签'"
        cmd.ExecuteNonQuery()
        cmd.CommandText = "update shezhi set 值=? where 项目='分科记忆'"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("值", listfenke.Text)
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()
        UnRegisterHotKey(Me.Handle, 0)
        UnRegisterHotKey(Me.Handle, 1)
        UnRegisterHotKey(Me.Handle, 2)
        UnRegisterHotKey(Me.Handle, 3)
        End
    End Sub

    Private Sub 课表设置ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 课表设置ToolStripMenuItem.Click
        Dim kebiao As New frmkebiao
        kebiao.Show()
        课表设置ToolStripMenuItem.Enabled = False

    End Sub

    Private Sub 分科设置ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 分科设置ToolStripMenuItem2.Click
        Dim fenke As New fenke
        fenke.Show()
        分科设置ToolStripMenuItem2.Enabled = False
    End Sub

    Private Sub 万年历ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 万年历ToolStripMenuItem.Click
        Dim greli As New wannianli
        greli.Show()

    End Sub

    Private Sub 网络校时ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 网络校时ToolStripMenuItem.Click
        Try
            Dim newTime As DateTime = Daytime.GetTime()
            ' Daytime.GetTime fetches network time. The dialog shows local time, network time and
            ' their difference, and only Yes sets the Windows clock. Any exception ends in the
            ' failure message.
            If MsgBox("本机时间：" & Daytime.LastSysTime.ToLocalTime().ToLongTimeString() & vbCrLf & "网络时间：" & newTime.ToLocalTime().ToLongTimeString() & vbCrLf & "相差秒数：" & Daytime.SecondsDifference(newTime, Daytime.LastSysTime) & vbCrLf & vbCrLf & "校准吗？", MsgBoxStyle.YesNo, "提示") = MsgBoxResult.Yes Then
                Daytime.SetWindowsClock()
                MsgBox("已校准。")
            End If
        Catch ex As Exception
            MsgBox("网络校时失败：" & ex.Message)
        End Try
    End Sub

    Private Sub 查看更新ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 查看更新ToolStripMenuItem1.Click
        Dim geren As New Frmhomepage
        geren.Show()
    End Sub

    Private Sub 关于及注册ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关于及注册ToolStripMenuItem.Click
        Dim frmzhuce As New frmzhuce
        frmzhuce.Show()
        关于及注册ToolStripMenuItem.Enabled = False
    End Sub

    ''' <summary>
    ''' Toggles between the narrow and wide layouts, using the button text as the current state.
    ''' </summary>
    Private Sub cmdexpress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdexpress.Click
        If cmdexpress.Text = ">>" Then
            Me.Width = 557
            cmdexpress.Text = "<<"
        Else
            Me.Width = 306
            cmdexpress.Text = ">>"
        End If
    End Sub

    Private Sub 计算器ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 计算器ToolStripMenuItem.Click
        Dim frmcal As New frmcal
        frmcal.Show()
    End Sub
End Class
