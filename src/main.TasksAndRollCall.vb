' Runs two tabs of the main form: a scheduled-task list and a roll-call helper. The task list uses
' the in-memory table ds.Tables("dingshi") and its view dv. Selecting a task fills the detail
' labels, and cmdtransact toggles the task's started flag and computes a countdown's trigger time.
' timertask scans dv on each tick and locks the workstation or opens a frmtixing reminder when a
' row's time string matches the current second; one-shot tasks are then cleared in the database
' through the shared cmd and in memory, and labels and captions are redrawn. The roll-call
' handlers move names between listnodo and listhavedone, and cmdclass loads menu captions and
' colors from the bianqianzhuming table.
Imports System.Data.OleDb
Imports System.IO
Partial Public Class main
    Inherits System.Windows.Forms.Form

#Region "任务列表"
    '选中任务变化时在下方文本框中显示详细信息
    Private Sub lsttask_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsttask.SelectedIndexChanged
        ' Skipped while nofresh is 1, which showactstate sets while rewriting captions; rows are
        ' read by list position, so lsttask order must match the table's row order.
        If nofresh = 0 Then
            If lsttask.SelectedIndex <> -1 Then
                lbldescription.Text = ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(1)

                ' For weekly tasks the condition holds day codes and then the time, joined by ";".
                ' Example: "1;3;08:00:00" splits into three parts, the last part is the time, and
                ' the loop turns "1" and "3" into 一、三、, giving 定时（星期）08:00:00 with 一、三、 on the
                ' next line.
                If ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(2) = "定时（星期）" Then
                    '将星期设置中的条件放入一个数组中，根据数组长度来设置要显示的“定时（星期）行为”
                    Dim tmp() As String = Split(ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(3), ";")

                    Dim tmp1 As String
                    tmp1 = ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(2) & tmp(tmp.Length - 1) & vbCrLf
                    Dim i As Integer
                    For i = 0 To tmp.Length - 2
                        ' Codes use DayOfWeek numbering (0 for Sunday up to 6), the same values
                        ' timertask_Tick compares against; any other code adds nothing.
                        Select Case tmp(i)
                            Case 1
                                tmp1 = tmp1 & "一、"
                            Case 2
                                tmp1 = tmp1 & "二、"
                            Case 3
                                tmp1 = tmp1 & "三、"
                            Case 4
                                tmp1 = tmp1 & "四、"
                            Case 5
                                tmp1 = tmp1 & "五、"
                            Case 6
                                tmp1 = tmp1 & "六、"
                            Case 0
                                tmp1 = tmp1 & "日、"

                        End Select

                    Next
                    ' Column 6 is the repeat flag; when it is 1, a repeat line is appended after
                    ' the weekday text.
                    If ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(6) = 1 Then
                        lblmode.Text = tmp1 & vbCrLf & "重复提醒：" & "开启"
                    Else
                        lblmode.Text = tmp1
                    End If
                Else
                    ' Other modes show the mode and its condition string unchanged on two lines.
                    If ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(6) = 1 Then
                        lblmode.Text = ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(2) & vbCrLf & ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(3) & vbCrLf & "重复提醒：" & "开启"
                    Else
                        lblmode.Text = ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(2) & vbCrLf & ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(3)
                    End If

                End If
                ' The action holds 1 to 3 parts split by ";"; with 4 or more parts lblact keeps
                ' its previous text. A ";" in the reminder text is stored as ChrW(1).
                Dim str() As String = Split(ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(4), ";")
                Select Case str.Length - 1
                    Case 0
                        lblact.Text = str(0)
                    Case 1
                        lblact.Text = str(0) & ":" & Replace(str(1), ChrW(1), ";")
                    Case 2
                        ' The third part is a sound file path; only its file name is shown, or
                        ' 文件不存在 when the path does not exist at the moment of selection.
                        lblact.Text = str(0) & ":" & Replace(str(1), ChrW(1), ";") & vbCrLf & vbCrLf & "开启声音提醒:" & vbCrLf & _
                        IIf(File.Exists(str(2)) = True, Path.GetFileName(str(2)), "文件不存在")
                End Select


                ' Column 5 is the started flag. It also sets the button caption, which
                ' cmdtransact_Click reads to decide which way to toggle.
                If ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(5) = 1 Then
                    '传值包含：标题，描述，定时方式，定时条件，行为，启动，重复
                    If ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(2) = "倒计时" Then
                        Dim daojishi() As String = Split(ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(3), ":")
                        ' Column 7 holds the countdown trigger time as HH:mm:ss, computed when the
                        ' task is started or re-armed; here it is parsed and reformatted for
                        ' display.
                        lblstate.Text = "该任务已经在执行" & vbCrLf & "触发时间：" & Format(DateTime.Parse(ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(7)), "HH:mm:ss")
                    Else
                        lblstate.Text = "该任务已经在执行"
                    End If
                    lblstate.ForeColor = Color.Red
                    cmdtransact.Text = "停止"
                Else
                    lblstate.Text = "该任务未执行"
                    lblstate.ForeColor = Color.Black
                    cmdtransact.Text = "执行"
                End If
            Else
                ' With no selection the labels are cleared, but the button caption and state color
                ' keep their last values.
                lbldescription.Text = ""
                lblmode.Text = ""
                lblact.Text = ""
                lblstate.Text = ""
            End If
            ' Tooltips are refreshed in both branches, so clearing a label also clears its
            ' tooltip.
            ToolTip2.SetToolTip(lblact, lblact.Text)
            ToolTip2.SetToolTip(lbldescription, lbldescription.Text)
            ToolTip2.SetToolTip(lblmode, lblmode.Text)
        End If

    End Sub
    '更改列表中的任务状态，执行或者停止
    Private Sub cmdtransact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdtransact.Click, lsttask.DoubleClick
        ' Also wired to double-click on the list, so a double-click toggles the task just like the
        ' button.
        If lsttask.SelectedIndex <> -1 Then
            If cmdtransact.Text = "执行" Then
                ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(5) = 1
                cmdtransact.Text = "停止"
                ' The timer must be switched on here because timertask_Tick disables it whenever
                ' dv is empty.
                timertask.Enabled = True
                If ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(2) = "倒计时" Then
                    Dim daojishi() As String = Split(ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(3), ":")
                    ' The countdown condition is H:M:S, and its parts are added to the current
                    ' time and stored as a clock time. Example: started at 23:50:00 with 0:20:0,
                    ' this stores 00:10:00, which the tick matches at ten past midnight.
                    ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(7) = Format(Now.AddHours(Val(daojishi(0))).AddMinutes(Val(daojishi(1))).AddSeconds(Val(daojishi(2))), "HH:mm:ss")
                End If

            Else
                ' Stopping clears the started flag in the row; column 7 keeps its old value until
                ' the next start recomputes it.
                ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(5) = 0
                cmdtransact.Text = "执行"
            End If
            ' Redraws the detail labels from the changed row and then the list captions, which
            ' showactstate rewrites under the nofresh guard.
            lsttask_SelectedIndexChanged(sender, e)
            showactstate()
        End If
    End Sub
    '定时扫描任务，达到时间则执行任务
    Private Sub timertask_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timertask.Tick
        ' With no started tasks left in the view the timer stops itself, and cmdtransact_Click
        ' turns it back on.
        If dv.Count = 0 Then
            timertask.Enabled = False
            Exit Sub
        End If

        ' The time is read once per tick, so every row is compared against the same second.
        Dim now1 As Date = Now
        Dim i As Integer
        ' A one-shot task that fires leaves the view (开始=0), and the next row moves up to i, so
        ' i steps on only past a row that stays.
        Do While i < dv.Count
            If dv.Item(i).Item(2) = "倒计时" Then
                ' Matching is exact string equality at one-second resolution.
                If Format(now1, "HH:mm:ss") = dv.Item(i).Item(7) Then
                    ' An action of exactly 锁    定, inner spaces included, locks the workstation.
                    ' Any other action text goes to a reminder window through taskabout, with
                    ' tixingflag set to 2 before Show.
                    If dv.Item(i).Item(4) = "锁    定" Then
                        Shell("rundll32.exe user32.dll,LockWorkStation ")
                    Else

                        taskabout = dv.Item(i).Item(4)
                        Dim newtixing As New frmtixing
                        tixingflag = 2
                        newtixing.Show()
                    End If
                    If dv.Item(i).Item(6) <> 1 Then

                        ' The database row is found by title plus description, so every row
                        ' sharing both values is updated.
                        cmd.CommandText = "update dingshi set 开始=0 where 标题=? and 描述=?"
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("?", dv.Item(i).Item(0))
                        cmd.Parameters.AddWithValue("?", dv.Item(i).Item(1))
                        cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()
                        ' Writing through dv changes the shared table row, so the refreshes below
                        ' read the new state.
                        dv.Item(i).Item(5) = 0
                        lsttask_SelectedIndexChanged(sender, e)
                        showactstate()
                        Continue Do
                    Else
                        ' A repeating countdown is re-armed from the current time, so the next
                        ' firing comes one full interval after this one.
                        Dim daojishi() As String = Split(dv.Item(i).Item(3), ":")
                        dv.Item(i).Item(7) = Format(Now.AddHours(Val(daojishi(0))).AddMinutes(Val(daojishi(1))).AddSeconds(Val(daojishi(2))), "HH:mm:ss")
                        lsttask_SelectedIndexChanged(sender, e)
                        showactstate()
                    End If
                End If
            ElseIf dv.Item(i).Item(2) = "定时（时间）" Then
                ' Daily tasks store only HH:mm:ss; a repeating one stays in the view and matches
                ' again the next day.
                If Format(now1, "HH:mm:ss") = dv.Item(i).Item(3) Then
                    If dv.Item(i).Item(4) = "锁    定" Then
                        Shell("rundll32.exe user32.dll,LockWorkStation ")
                    Else
                        taskabout = dv.Item(i).Item(4)
                        Dim newtixing As New frmtixing
                        tixingflag = 2
                        newtixing.Show()
                    End If
                    If dv.Item(i).Item(6) <> 1 Then
                        cmd.CommandText = "update dingshi set 开始=0 where 标题=? and 描述=?"
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("?", dv.Item(i).Item(0))
                        cmd.Parameters.AddWithValue("?", dv.Item(i).Item(1))
                        cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()
                        dv.Item(i).Item(5) = 0
                        lsttask_SelectedIndexChanged(sender, e)
                        showactstate()
                        Continue Do
                    End If
                End If
            ElseIf dv.Item(i).Item(2) = "定时（星期）" Then
                Dim tmp() As String = Split(dv.Item(i).Item(3), ";")

                Dim j As Integer
                For j = 0 To tmp.Length - 2
                    ' The current DayOfWeek is compared with the stored day code as a number.
                    ' Example: on a Wednesday (3) with "1;3;08:00:00", the second code matches and
                    ' the time is checked next.
                    If now1.DayOfWeek = tmp(j) Then
                        If Format(now1, "HH:mm:ss") = tmp(tmp.Length - 1) Then

                            If dv.Item(i).Item(4) = "锁    定" Then
                                Shell("rundll32.exe user32.dll,LockWorkStation ")
                            Else
                                taskabout = dv.Item(i).Item(4)
                                Dim newtixing As New frmtixing
                                tixingflag = 2
                                newtixing.Show()
                            End If
                            If dv.Item(i).Item(6) <> 1 Then
                                cmd.CommandText = "update dingshi set 开始=0 where 标题=? and 描述=?"
                                cmd.Parameters.Clear()
                                cmd.Parameters.AddWithValue("?", dv.Item(i).Item(0))
                                cmd.Parameters.AddWithValue("?", dv.Item(i).Item(1))
                                cmd.ExecuteNonQuery()
                                cmd.Parameters.Clear()
                                dv.Item(i).Item(5) = 0
                                lsttask_SelectedIndexChanged(sender, e)
                                showactstate()
                                Continue Do
                            End If
                        End If
                        ' The loop stops after the first matching day, whether or not the time
                        ' matched; a repeating task then falls through to the increment.
                        Exit For
                    End If
                Next
            ElseIf dv.Item(i).Item(2) = "定时（月日）" Then

                ' The condition must use exactly this month, day and time layout, so a repeating
                ' task fires once a year at that second.
                If Format(now1, "MM月dd日 HH:mm:ss") = dv.Item(i).Item(3) Then

                    If dv.Item(i).Item(4) = "锁    定" Then
                        Shell("rundll32.exe user32.dll,LockWorkStation ")
                    Else
                        taskabout = dv.Item(i).Item(4)
                        Dim newtixing As New frmtixing
                        tixingflag = 2
                        newtixing.Show()
                    End If
                    If dv.Item(i).Item(6) <> 1 Then
                        cmd.CommandText = "update dingshi set 开始=0 where 标题=? and 描述=?"
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("?", dv.Item(i).Item(0))
                        cmd.Parameters.AddWithValue("?", dv.Item(i).Item(1))
                        cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()
                        dv.Item(i).Item(5) = 0
                        lsttask_SelectedIndexChanged(sender, e)
                        showactstate()
                        Continue Do
                    End If
                End If

            ElseIf dv.Item(i).Item(2) = "定时（年月日）" Then
                ' The format includes the year, so the task can match only once, and a repeat flag
                ' of 1 just leaves it started afterwards.
                If Format(now1, "yyyy年MM月dd日 HH:mm:ss") = dv.Item(i).Item(3) Then

                    If dv.Item(i).Item(4) = "锁    定" Then
                        Shell("rundll32.exe user32.dll,LockWorkStation ")
                    Else
                        taskabout = dv.Item(i).Item(4)
                        Dim newtixing As New frmtixing
                        tixingflag = 2
                        newtixing.Show()

                    End If
                    If dv.Item(i).Item(6) <> 1 Then
                        cmd.CommandText = "update dingshi set 开始=0 where 标题=? and 描述=?"
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("?", dv.Item(i).Item(0))
                        cmd.Parameters.AddWithValue("?", dv.Item(i).Item(1))
                        cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()
                        dv.Item(i).Item(5) = 0
                        lsttask_SelectedIndexChanged(sender, e)
                        showactstate()
                        Continue Do
                    End If
                End If
            End If
            i += 1
        Loop


    End Sub
    '显示任务执行状态（“……”表示执行）
    Private Sub showactstate()
        ' Setting nofresh to 1 makes lsttask_SelectedIndexChanged ignore any selection events
        ' raised while captions are rewritten.
        nofresh = 1
        Dim Index As Integer
        For Index = 0 To lsttask.Items.Count - 1
            If ds.Tables("dingshi").Rows(Index).Item(5) = 1 Then
                ' A started task is marked by appending …… to its title; position Index is read as
                ' the same row position in the table.
                lsttask.Items(Index) = ds.Tables("dingshi").Rows(Index).Item(0) & "……"
            Else
                lsttask.Items(Index) = ds.Tables("dingshi").Rows(Index).Item(0)
            End If
        Next
        nofresh = 0

    End Sub
    '[右键]点击任务列表中的某任务时，自动选定该任务
    Private Sub lsttask_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsttask.MouseDown
        ' A right-click selects the item under the pointer first, so later actions apply to that
        ' task; a click on empty space keeps the current selection.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim index As Integer
            index = lsttask.IndexFromPoint(e.X, e.Y)
            If index <> -1 Then
                lsttask.SelectedIndex = index
            End If
        End If
    End Sub
#End Region

#Region "课堂助手"

    ''' <summary>
    ''' A double-click moves the selected name to the other list, and the next handler mirrors this
    ''' in reverse.
    ''' </summary>
    Private Sub listnodo_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listnodo.DoubleClick
        If listnodo.SelectedIndex = -1 Then Exit Sub
        listhavedone.Items.Add(listnodo.Text)
        listnodo.Items.RemoveAt(listnodo.SelectedIndex)
    End Sub
    Private Sub listhavedone_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listhavedone.DoubleClick
        If listhavedone.SelectedIndex = -1 Then Exit Sub
        listnodo.Items.Add(listhavedone.Text)
        listhavedone.Items.RemoveAt(listhavedone.SelectedIndex)
    End Sub
    '全部未到
    Private Sub cmdalldone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdalldone.Click
        If listnodo.SelectedIndices.Count <> 0 Then
            Dim arrnopeople() As String
            Dim obj As Object
            Dim index As Integer = 0
            ' Selected names are copied out first, because removing items from listnodo would
            ' change SelectedItems while it is being enumerated.
            For Each obj In listnodo.SelectedItems
                ReDim Preserve arrnopeople(index)
                arrnopeople(index) = obj.ToString
                index += 1
            Next
            Dim i, j As Integer
            For i = 0 To arrnopeople.Length - 1
                listhavedone.Items.Add(arrnopeople(i))
                ' Items are removed by text, taking the first equal entry, so with duplicate names
                ' the first copy goes even if a later one was selected.
                For j = 0 To listnodo.Items.Count - 1
                    If listnodo.Items.Item(j) = arrnopeople(i) Then
                        listnodo.Items.RemoveAt(j)
                        Exit For
                    End If
                Next
            Next
        End If
    End Sub
    '全部已到
    Private Sub cmdallnodone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdallnodone.Click
        If listhavedone.SelectedIndices.Count <> 0 Then
            Dim arrnopeople() As String
            Dim obj As Object
            Dim index As Integer = 0
            For Each obj In listhavedone.SelectedItems
                ReDim Preserve arrnopeople(index)
                arrnopeople(index) = obj.ToString
                index += 1
            Next
            Dim i, j As Integer
            For i = 0 To arrnopeople.Length - 1
                ' Same steps as cmdalldone_Click, in the opposite direction.
                listnodo.Items.Add(arrnopeople(i))
                For j = 0 To listhavedone.Items.Count - 1
                    If listhavedone.Items.Item(j) = arrnopeople(i) Then
                        listhavedone.Items.RemoveAt(j)
                        Exit For
                    End If
                Next
            Next
        End If
    End Sub

    '弹出班级点名右键菜单
    Private Sub cmdclass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclass.Click
        '获取全部标签名称，各标签颜色
        cmd.CommandText = "select * from bianqianzhuming order by 排序"
        ' Rows come in 排序 order, and each row's first column becomes the caption of the next menu
        ' item. The reader is closed before the color queries reuse cmd on the same connection.
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        Dim index As Byte = 0
        Do While dr.Read = True
            ContextMenuStrip2.Items(CInt(index)).Text = dr(0)
            index += 1
        Loop
        dr.Close()
        Dim rstr() As String
        ' Colors are fetched for 排序 values 0 to 7, matching menu positions 0 to 7. Each 颜色 value
        ' holds red, green and blue separated by commas; for example "255,200,0" becomes
        ' FromArgb(255, 200, 0).
        For index = 0 To 7
            cmd.CommandText = "select 颜色 from bianqianzhuming where 排序=" & index
            rstr = Split(cmd.ExecuteScalar, ",")
            ContextMenuStrip2.Items(CInt(index)).BackColor = System.Drawing.Color.FromArgb(rstr(0), rstr(1), rstr(2))
        Next
        '弹出右键菜单
        ContextMenuStrip2.Show(cmdclass, 17, 10)
    End Sub

#End Region

End Class
