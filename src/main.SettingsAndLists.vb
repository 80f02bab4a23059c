' Backs the settings, task and daily-list controls of the main form, and stores their changes
' through the shared OleDb command cmd in the shezhi and dingshi tables. Each checkbox handler
' reads the stored value and writes only when it differs from the box state. lsttask holds one
' entry per row of ds.Tables("dingshi"), in the same order, so one SelectedIndex addresses both.
' cmdadd and cmdamend put a record in taskabout before opening frmtaskadd, and listfresh applies a
' record in that comma layout to the database, the table and the list. The two daily lists are
' saved together as one comma-joined string under '每日必做', rebuilt in full after each change.
Imports System.Data.OleDb
Partial Public Class main
    Inherits System.Windows.Forms.Form

    Private Sub chkshengyin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkshengyin.CheckedChanged
        ' The stored value is read first, so an update runs only when the box and the stored value
        ' disagree; setting the box to the value already saved causes no write. mp3tixing follows
        ' the saved value, 1 or 0.
        cmd.CommandText = "select 值 from shezhi where 项目='播放声音'"
        If chkshengyin.Checked = True And cmd.ExecuteScalar() <> "是" Then
            cmd.CommandText = "update shezhi set 值='是' where 项目='播放声音'"
            cmd.ExecuteNonQuery()
            mp3tixing = 1
        End If
        If chkshengyin.Checked = False And cmd.ExecuteScalar() <> "否" Then
            cmd.CommandText = "update shezhi set 值='否' where 项目='播放声音'"
            cmd.ExecuteNonQuery()
            mp3tixing = 0
        End If
    End Sub
    Private Sub cmdshengyin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdshengyin.Click
        ' The dialog starts in the wav folder under the startup path and preselects the current
        ' sound file only if that file still exists; Cancel leaves the textbox, the database and
        ' shengyindizhi unchanged.
        Dim fd As New OpenFileDialog
        fd.Filter = "所有文件|*.*|MP3文件|*.mp3|WAV文件|*.wav|WMA文件|*.wma"
        fd.FilterIndex = 1
        fd.InitialDirectory = Application.StartupPath & "\wav"
        If System.IO.File.Exists(shengyindizhi) Then
            fd.FileName = shengyindizhi
        End If
        If fd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtdizhi.Text = fd.FileName
            ' OleDb binds "?" placeholders by position, and cmd is shared by every handler, so
            ' parameters left over from another query are cleared before binding and again after
            ' running.
            cmd.CommandText = "update shezhi set 值=? where 项目='声音文件'"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", fd.FileName)
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
            shengyindizhi = fd.FileName
        End If
    End Sub
    Private Sub chktishi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chktishi.CheckedChanged
        ' Same read-then-write pattern as chkshengyin, for the '提示音' row, without a variable
        ' mirror.
        cmd.CommandText = "select 值 from shezhi where 项目='提示音'"
        If chktishi.Checked = True And cmd.ExecuteScalar() <> "是" Then
            cmd.CommandText = "update shezhi set 值='是' where 项目='提示音'"
            cmd.ExecuteNonQuery()
        End If
        If chktishi.Checked = False And cmd.ExecuteScalar() <> "否" Then
            cmd.CommandText = "update shezhi set 值='否' where 项目='提示音'"
            cmd.ExecuteNonQuery()
        End If
    End Sub
    Private Sub cmdtishi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdtishi.Click
        ' Same flow as cmdshengyin, saving the chosen path under '提示音文件' and in tishidizhi; this
        ' filter has no WMA entry.
        Dim fd As New OpenFileDialog
        fd.Filter = "所有文件|*.*|MP3文件|*.mp3|WAV文件|*.wav"
        fd.FilterIndex = 1
        fd.InitialDirectory = Application.StartupPath & "\wav"
        If System.IO.File.Exists(tishidizhi) Then
            fd.FileName = tishidizhi
        End If
        If fd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txttishi.Text = fd.FileName
            cmd.CommandText = "update shezhi set 值=? where 项目='提示音文件'"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", fd.FileName)
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
            tishidizhi = fd.FileName
        End If

    End Sub
    ''' <summary>
    ''' One handler serves both path textboxes and refreshes both tooltips, so the whole path can be
    ''' read on hover even when the box is too narrow to show it.
    ''' </summary>
    Private Sub txttishi_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdizhi.TextChanged, txttishi.TextChanged
        ToolTip2.SetToolTip(txtdizhi, txtdizhi.Text)
        ToolTip2.SetToolTip(txttishi, txttishi.Text)
    End Sub
    Private Sub listfenke_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listfenke.SelectedIndexChanged
        Me.Text = "教师小助手——（" & listfenke.Text & "）"
        ' The subject's 标志 value goes into bytefenke and its name into strfenke, after the window
        ' title already shows the selection.
        cmd.CommandText = "select 标志 from fenke where 分科=?"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("?", listfenke.Text)
        bytefenke = cmd.ExecuteScalar
        cmd.Parameters.Clear()
        strfenke = listfenke.Text
        ' jianyansub runs only once ds holds a "list" table, so a selection change that happens
        ' before that table is loaded just updates the title and the two variables.
        If ds.Tables("list") IsNot Nothing Then
            jianyansub()
        End If
    End Sub
    Private Sub chktixing_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chktixing.CheckedChanged
        cmd.CommandText = "select 值 from shezhi where 项目='启用提醒'"
        ' Like the other toggles, but turning this one on also calls tiqianfuzhi after the value
        ' is saved; turning it off only saves '否'.
        If chktixing.Checked = True And cmd.ExecuteScalar() <> "是" Then
            cmd.CommandText = "update shezhi set 值='是' where 项目='启用提醒'"
            cmd.ExecuteNonQuery()
            tiqianfuzhi()
        End If
        If chktixing.Checked = False And cmd.ExecuteScalar() <> "否" Then
            cmd.CommandText = "update shezhi set 值='否' where 项目='启用提醒'"
            cmd.ExecuteNonQuery()
        End If
    End Sub
    Private Sub cmdlockscreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdlockscreen.Click
        ' rundll32 calls user32's LockWorkStation; yanshiflag and yanshicount are reset after the
        ' lock request is issued.
        Shell("rundll32.exe user32.dll,LockWorkStation ", AppWinStyle.MinimizedFocus)
        yanshiflag = 1
        yanshicount = 0
    End Sub
    Private Sub cmdmute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdmute.Click
        ' WM_APPCOMMAND expects the command code in the high word of lParam, hence the shift left
        ' by 16.
        SendMessage(Me.Handle, WM_APPCOMMAND, Me.Handle.ToInt32, APPCOMMAND_VOLUME_MUTE << 16)
    End Sub
    Private Sub cmdshutdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdshutdown.Click
        PowerOff()
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Auto-hide: when the form sits near the top edge (Y below 50) and the mouse leaves its
        ' bounds, it moves up so only 3 pixels stay on screen. For example, Height 400 gives Y =
        ' -397. Timer3 then takes over watching for the mouse.
        If Me.Location.Y < 50 Then
            If Control.MousePosition.X < Me.Location.X Or Control.MousePosition.X > Me.Location.X + Me.Width Or Control.MousePosition.Y < Me.Location.Y Or Control.MousePosition.Y > Me.Location.Y + Me.Height Then
                Me.Location = New Point(Me.Location.X, 3 - Me.Height)
                Timer3.Enabled = True
                Timer2.Enabled = False
                Me.TopMost = True
            End If
        End If

    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        ' The mouse can only be inside the hidden form's bounds on its visible 3-pixel strip;
        ' touching it drops the form back to Y = 0 and gives control back to Timer2. TopMost is on
        ' only while the form is hidden.
        If Control.MousePosition.X > Me.Location.X And Control.MousePosition.X < Me.Location.X + Me.Width And Control.MousePosition.Y > Me.Location.Y And Control.MousePosition.Y < Me.Location.Y + Me.Height Then
            Me.Location = New Point(Me.Location.X, 0)
            Timer3.Enabled = False
            Timer2.Enabled = True
            Me.TopMost = False
        End If
    End Sub

    ''' <summary>
    ''' s is a comma-separated record: field 0 is "-1" for a new task, fields 1–5 go to the first
    ''' five columns, 6 and 7 are numeric, and 8 fills column 7. A comma typed in a field travels as
    ''' vbNullChar, so Split keeps every position, and is put back here.
    ''' </summary>
    Public Sub listfresh(ByVal s As String)
        ' Fields 6 and 7 go through Val, so a non-numeric entry becomes 0.
        Dim buff() As String
        buff = Split(s, ",")
        For k As Integer = 0 To buff.Length - 1
            buff(k) = Replace(buff(k), vbNullChar, ",")
        Next
        If buff(0) = "-1" Then
            ' Fields 6 and 7 are written into the SQL text as numbers, and the six text fields are
            ' bound in placeholder order: 1–5, then 8 for the last column.
            cmd.CommandText = "insert into dingshi values(?,?,?,?,?," & Val(buff(6)) & "," & Val(buff(7)) & ",?)"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", buff(1))
            cmd.Parameters.AddWithValue("?", buff(2))
            cmd.Parameters.AddWithValue("?", buff(3))
            cmd.Parameters.AddWithValue("?", buff(4))
            cmd.Parameters.AddWithValue("?", buff(5))
            cmd.Parameters.AddWithValue("?", buff(8))
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
            Dim newrow As DataRow
            newrow = ds.Tables("dingshi").NewRow
            newrow(0) = buff(1)
            newrow(1) = buff(2)
            newrow(2) = buff(3)
            newrow(3) = buff(4)
            newrow(4) = buff(5)
            newrow(5) = Val(buff(6))
            newrow(6) = Val(buff(7))
            ' A countdown that is started (field 6 = "1") gets its due time computed from now. For
            ' example, at 14:00:00 a duration of "00:10:30" gives "14:10:30". The duration must
            ' have three colon-separated parts, or bufftime(2) is out of range.
            If newrow(2) = "倒计时" And buff(6) = "1" Then
                Dim bufftime() As String
                bufftime = Split(CStr(newrow(3)), ":")
                newrow(7) = Strings.Format(Now.AddHours(Val(bufftime(0))).AddMinutes(Val(bufftime(1))).AddSeconds(Val(bufftime(2))), "HH:mm:ss")
            Else
                newrow(7) = buff(8)
            End If
            ds.Tables("dingshi").Rows.Add(newrow)
            ' The list entry is added after the table row, so both grow together and the index
            ' pairing between them holds.
            lsttask.Items.Add(buff(1))
        Else
            Dim s1 As Byte
            s1 = lsttask.SelectedIndex
            ' The row is found by its old 标题 and 描述, so the old values are read from the in-memory
            ' row (parameters 6 and 7) before it is overwritten below; reversing those steps would
            ' match the new title instead.
            cmd.CommandText = "update dingshi set 标题=?,描述=?,方式=?,时间=?,动作=?,开始=" & Val(buff(6)) & ",重复=" & Val(buff(7)) & " where 标题=? and 描述=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", buff(1))
            cmd.Parameters.AddWithValue("?", buff(2))
            cmd.Parameters.AddWithValue("?", buff(3))
            cmd.Parameters.AddWithValue("?", buff(4))
            cmd.Parameters.AddWithValue("?", buff(5))
            cmd.Parameters.AddWithValue("?", ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(0))
            cmd.Parameters.AddWithValue("?", ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(1))
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
            ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(0) = buff(1)
            ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(1) = buff(2)
            ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(2) = buff(3)
            ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(3) = buff(4)
            ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(4) = buff(5)
            ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(5) = Val(buff(6))
            ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(6) = Val(buff(7))
            ' On edit, column 7 is recomputed only for a started countdown; otherwise it keeps its
            ' previous value, because field 8 is not used in this branch.
            If ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(2) = "倒计时" And buff(6) = "1" Then
                Dim bufftime() As String
                bufftime = Split(CStr(ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(3)), ":")
                ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(7) = Strings.Format(Now.AddHours(Val(bufftime(0))).AddMinutes(Val(bufftime(1))).AddSeconds(Val(bufftime(2))), "HH:mm:ss")
            End If
            ' The list text is replaced with the new title, and the selection is restored to the
            ' saved index.
            lsttask.Items(s1) = ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(0)
            lsttask.SelectedIndex = s1
        End If
        ' Both the insert and the update path end by enabling timertask and refreshing the display
        ' through showactstate.
        timertask.Enabled = True
        showactstate()
    End Sub

    '右键菜单弹出时记下它属于哪个列表：1 未完成列表，2 已完成列表，0 任务列表；“执行”只给任务列表
    Private Sub ContextMenuStrip3_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip3.Opening
        havedolistfathercontrol = IIf(ContextMenuStrip3.SourceControl Is listnodo, 1, IIf(ContextMenuStrip3.SourceControl Is listhavedone, 2, 0))
        cmdtransact.Available = (havedolistfathercontrol = 0) : ToolStripSeparator7.Available = cmdtransact.Available
    End Sub

    Private Sub cmdamend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdamend.Click
        ' Tab 1 works on the timed tasks in lsttask; tab 2 works on the daily lists, and the list
        ' is the one recorded by ContextMenuStrip3_Opening.
        Select Case TabControl1.SelectedIndex
            Case 1
                If lsttask.SelectedIndex <> -1 Then
                    taskabout = ""
                    ' Columns 0–6 of the selected task are joined with commas, a comma inside a
                    ' column written as vbNullChar. Add passes "-1" instead, which listfresh treats
                    ' as an insert.
                    For i As Integer = 0 To 6
                        taskabout = taskabout & Replace(ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(i), ",", vbNullChar) & ","
                    Next
                    ' Strips the trailing comma; since frmtaskadd runs modally, the selected row
                    ' is unchanged until it closes.
                    taskabout = Strings.Left(taskabout, Len(taskabout) - 1)
                    Dim xt As New frmtaskadd
                    xt.ShowDialog()
                End If
            Case 2
                Dim strgo As String
                Dim s As String
                strgo = ""
                Select Case havedolistfathercontrol
                    Case 1
                        ' Editing needs exactly one selected item; with none or several, no edit
                        ' happens, but the combined string is still rebuilt and saved.
                        If listnodo.SelectedIndices.Count = 1 Then
                            s = InputBox("请输入内容！", "修改", listnodo.Text)
                            If Trim(s) = "" Then Exit Sub
                            listnodo.Items(listnodo.SelectedIndex) = s
                        End If
                    Case 2
                        If listhavedone.SelectedIndices.Count = 1 Then
                            s = InputBox("请输入内容！", "修改", listhavedone.Text)
                            If Trim(s) = "" Then Exit Sub
                            listhavedone.Items(listhavedone.SelectedIndex) = s
                        End If
                End Select
                ' All listnodo items come first, then all listhavedone items, with no marker
                ' between the two groups. For example, {"A","B"} and {"C"} are saved as "A,B,C".
                For i As Integer = 0 To listnodo.Items.Count - 1
                    strgo = strgo & listnodo.Items(i) & ","
                Next
                For i As Integer = 0 To listhavedone.Items.Count - 1
                    strgo = strgo & listhavedone.Items(i) & ","
                Next
                ' The length check avoids Left with -1 when both lists are empty, and an empty
                ' string is then saved.
                If Len(strgo) > 0 Then
                    strgo = Strings.Left(strgo, Len(strgo) - 1)
                End If
                cmd.CommandText = "update shezhi set 值=? where 项目='每日必做'"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("?", strgo)
                cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()
        End Select

    End Sub

    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        Select Case TabControl1.SelectedIndex
            Case 1
                ' "-1" in taskabout is the signal that listfresh reads as an insert rather than an
                ' update.
                taskabout = "-1"
                Dim xt As New frmtaskadd
                xt.ShowDialog()
            Case 2
                Dim strgo, s As String
                Dim i As Integer
                strgo = ""
                Select Case havedolistfathercontrol
                    Case 1
                        s = InputBox("请输入内容！", "添加", listnodo.Text)
                        If Trim(s) = "" Then Exit Sub
                        listnodo.Items.Add(s)
                    Case 2
                        s = InputBox("请输入内容！", "添加", listhavedone.Text)
                        If Trim(s) = "" Then Exit Sub
                        listhavedone.Items.Add(s)
                End Select
                ' When the menu came from the task list (havedolistfathercontrol = 0), no InputBox
                ' is shown and s stays Nothing, which Trim turns into "", so this exits before an
                ' unchanged list is saved.
                If Trim(s) = "" Then Exit Sub
                For i = 0 To listnodo.Items.Count - 1
                    strgo = strgo & listnodo.Items(i) & ","
                Next
                For i = 0 To listhavedone.Items.Count - 1
                    strgo = strgo & listhavedone.Items(i) & ","
                Next
                ' At least one item was just added, so strgo is never empty here and Left always
                ' gets a non-negative length.
                strgo = Strings.Left(strgo, Len(strgo) - 1)
                cmd.CommandText = "update shezhi set 值=? where 项目='每日必做'"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("?", strgo)
                cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()

        End Select
    End Sub
    Private Sub cmddel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddel.Click
        Select Case TabControl1.SelectedIndex
            Case 1
                If lsttask.SelectedIndex <> -1 Then
                    ' The database row is matched by 标题 and 描述, and the table row and list entry
                    ' are then removed at the same index, so the two stay aligned.
                    cmd.CommandText = "delete from dingshi where 标题=? and 描述=?"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("?", ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(0))
                    cmd.Parameters.AddWithValue("?", ds.Tables("dingshi").Rows(lsttask.SelectedIndex).Item(1))
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                    Dim s As Byte = lsttask.SelectedIndex
                    ds.Tables("dingshi").Rows.RemoveAt(s)
                    lsttask.Items.RemoveAt(s)
                    ' The selection moves to the item that slid into the removed slot, or to the
                    ' new last item when the last one was deleted. For example, deleting index 2
                    ' of 3 leaves 2 items, so index 1 is selected.
                    If s <= lsttask.Items.Count - 1 Then
                        lsttask.SelectedIndex = s
                    ElseIf lsttask.Items.Count <> 0 Then
                        lsttask.SelectedIndex = s - 1
                    End If
                End If
            Case 2
                Select Case havedolistfathercontrol
                    Case 1
                        If listnodo.SelectedIndices.Count <> 0 Then
                            Dim i As Integer
                            Dim s As Object, de() As String
                            i = 0
                            ' The selected texts are copied first, because removing items while
                            ' enumerating SelectedItems would change that collection during the
                            ' loop.
                            For Each s In listnodo.SelectedItems
                                ReDim Preserve de(i)
                                de(i) = s.ToString
                                i = i + 1
                            Next
                            For i = 0 To de.Length - 1
                                For l As Integer = 0 To listnodo.Items.Count - 1
                                    ' Only the first item with each selected text is removed. Two
                                    ' selected items with the same text give two removals, so both
                                    ' go.
                                    If listnodo.Items.Item(l) = de(i) Then
                                        listnodo.Items.RemoveAt(l)
                                        Exit For
                                    End If
                                Next
                            Next
                        End If
                    Case 2
                        If listhavedone.SelectedIndices.Count <> 0 Then
                            Dim i As Integer
                            Dim s As Object, de() As String
                            i = 0
                            For Each s In listhavedone.SelectedItems
                                ReDim Preserve de(i)
                                de(i) = s.ToString
                                i = i + 1
                            Next
                            For i = 0 To de.Length - 1
                                For l As Integer = 0 To listhavedone.Items.Count - 1
                                    If listhavedone.Items.Item(l) = de(i) Then
                                        listhavedone.Items.RemoveAt(l)
                                        Exit For
                                    End If
                                Next
                            Next
                        End If
                End Select
                ' strgo starts as Nothing, and Len(Nothing) is 0, so an empty pair of lists falls
                ' through to the Else and saves "".
                Dim strgo As String
                For i As Integer = 0 To listnodo.Items.Count - 1
                    strgo = strgo & listnodo.Items(i) & ","
                Next
                For i As Integer = 0 To listhavedone.Items.Count - 1
                    strgo = strgo & listhavedone.Items(i) & ","
                Next
                If Len(strgo) > 0 Then
                    strgo = Strings.Left(strgo, Len(strgo) - 1)
                Else
                    strgo = ""
                End If
                cmd.CommandText = "update shezhi set 值=? where 项目='每日必做'"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("?", strgo)
                cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()

        End Select
    End Sub


End Class
