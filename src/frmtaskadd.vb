''' <summary>
''' Dialog that adds or edits one scheduled task, kept as a comma-separated record in taskabout.
''' Load decides the mode from taskabout: "-1" means add, and anything else is an existing record
''' that it splits back into the controls. The two combo-box handlers reshape the time picker and
''' the action controls whenever the mode or action changes. Load relies on those handlers running
''' when it sets SelectedIndex, then overrides the values they set. The OK handler rebuilds the
''' record from the controls and passes it to frmmain.listfresh; after an add the dialog stays open,
''' and after an edit it closes.
''' </summary>
Public Class frmtaskadd
    Dim a() As String
    Dim xinrenwu As Boolean '打开时是添加还是修改（窗口开着时到时的任务会改写 taskabout）

    Private Sub frmtaskadd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        xinrenwu = (教师小助手.taskabout = "-1")
        ' In add mode, selecting index 0 in both combos runs their change handlers, which set up
        ' the time picker and the reminder controls for the default choices.
        If xinrenwu Then
            comactmode.SelectedIndex = 0
            comact.SelectedIndex = 0
            Text = "添加新任务"
        Else
            ' The record read here has the title at index 0. Fields are separated by commas, with
            ' a(2) holding the mode text, a(3) the time, a(4) the action and a(6) the repeat flag.
            ' A comma inside a field comes as vbNullChar.
            Dim a() As String = Split(教师小助手.taskabout, ",")
            txttitle.Text = Replace(a(0), vbNullChar, ",")
            txtdescription.Text = Replace(a(1), vbNullChar, ",")
            ' The mode is matched by its display text, not by index. If no item matches,
            ' SelectedIndex stays as it was and no case in the following Select applies.
            For m As Byte = 0 To comactmode.Items.Count - 1
                If comactmode.Items(m) = a(2) Then
                    ' Setting SelectedIndex runs comactmode_SelectedIndexChanged, which sets
                    ' dtp1.Value to now or midnight. The Select below runs afterwards, so the
                    ' stored time replaces that value.
                    comactmode.SelectedIndex = m
                    Exit For
                End If
            Next
            Select Case comactmode.SelectedIndex
                Case 0, 1
                    dtp1.Width = 76
                    dtp1.ShowUpDown = True
                    dtp1.Value = DateTime.Parse(a(3))
                    dtp1.CustomFormat = "HH:mm:ss"
                    chkrepeat.Visible = True
                Case 2
                    dtp1.Width = 76
                    dtp1.ShowUpDown = True
                    ' In weekday mode the time field lists the day numbers before the time, so
                    ' "1;3;08:30:00" gives sa = {"1","3","08:30:00"}. The last element is the
                    ' time, and each earlier element names a checkbox xq1, xq3.
                    Dim sa() As String = Split(a(3), ";")
                    dtp1.Value = DateTime.Parse(sa(sa.Length - 1))
                    For m As Byte = 0 To sa.Length - 2
                        ' The day numbers must match the checkbox names xq0 to xq6. Any other
                        ' value gives no control, and the CType then fails.
                        CType(grpweekday.Controls.Item("xq" & sa(m)), CheckBox).Checked = True
                    Next
                    dtp1.CustomFormat = "HH:mm:ss"
                    chkrepeat.Visible = True
                Case 3
                    dtp1.Width = 129
                    dtp1.ShowUpDown = True
                    dtp1.Value = DateTime.Parse(a(3))
                    chkrepeat.Visible = True
                    dtp1.CustomFormat = "MM月dd日 HH:mm:ss"
                Case 4
                    dtp1.Width = 166
                    dtp1.ShowUpDown = False
                    dtp1.Value = DateTime.Parse(a(3))
                    chkrepeat.Visible = False
                    chkrepeat.Checked = False
                    dtp1.CustomFormat = "yyyy年MM月dd日 HH:mm:ss"
            End Select
            Text = "修改任务"
            ' Commas inside the action field are restored first, then the field is split on ";"
            ' into at most three parts.
            Dim sb() As String = Split(Replace(a(4), vbNullChar, ","), ";")
            ' The action field has one to three parts split by ";". One part is an action name
            ' such as shutdown. Two parts are the reminder text. Three parts add a sound file
            ' path. A ";" in the reminder text is stored as ChrW(1).
            Select Case sb.Length - 1
                Case 0
                    For m As Byte = 0 To comact.Items.Count - 1
                        If comact.Items(m) = sb(0) Then
                            ' Selecting an action runs comact_SelectedIndexChanged, which shows or
                            ' hides the reminder controls and unchecks chktasksound.
                            comact.SelectedIndex = m
                            Exit For

                        End If
                    Next
                Case 1
                    comact.SelectedIndex = 0
                    txttext.Text = Replace(sb(1), ChrW(1), ";")
                Case 2
                    comact.SelectedIndex = 0
                    txttext.Text = Replace(sb(1), ChrW(1), ";")
                    ' This must come after comact.SelectedIndex = 0, because the change handler
                    ' clears this checkbox.
                    chktasksound.Checked = True
                    ' A missing sound file shows placeholder text. On OK that text is not an
                    ' existing file, so the default tixing.mp3 path is saved in its place.
                    txtaddress.Text = IIf(IO.File.Exists(sb(2)), sb(2), "文件不存在")
            End Select
            ' The run-now flag is always cleared when editing, whatever the stored record held.
            chknow.Checked = False
            ' a(6) is a string compared with the number 1, so it relies on VB's implicit
            ' conversion. A stored "1" turns repeat on, and anything else turns it off.
            If a(6) = 1 Then
                chkrepeat.Checked = True
            Else
                chkrepeat.Checked = False
            End If
        End If
    End Sub

    Private Sub comactmode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comactmode.SelectedIndexChanged
        ' Each mode sets the picker's width, spin style and display format. Index 0 starts at
        ' 00:00:00, and the others start at the current time. Only index 2 enables the weekday
        ' group. Index 4, a full date with year, hides and clears repeat.
        Select Case comactmode.SelectedIndex
            Case 0
                dtp1.Width = 76
                dtp1.ShowUpDown = True
                dtp1.CustomFormat = "HH:mm:ss"
                dtp1.Value = DateTime.Parse("00:00:00")
                chkrepeat.Visible = True
                grpweekday.Enabled = False
            Case 1
                dtp1.Width = 76
                dtp1.ShowUpDown = True
                dtp1.Value = Now
                dtp1.CustomFormat = "HH:mm:ss"
                chkrepeat.Visible = True
                grpweekday.Enabled = False
            Case 2
                dtp1.Width = 76
                dtp1.ShowUpDown = True
                dtp1.Value = Now
                dtp1.CustomFormat = "HH:mm:ss"
                chkrepeat.Visible = True
                grpweekday.Enabled = True
            Case 3
                dtp1.Width = 129
                dtp1.ShowUpDown = True
                dtp1.Value = Now
                dtp1.CustomFormat = "MM月dd日 HH:mm:ss"
                chkrepeat.Visible = True
                grpweekday.Enabled = False
            Case 4
                dtp1.Width = 166
                dtp1.ShowUpDown = False
                dtp1.Value = Now
                dtp1.CustomFormat = "yyyy年MM月dd日 HH:mm:ss"
                chkrepeat.Visible = False
                chkrepeat.Checked = False
                grpweekday.Enabled = False
        End Select

    End Sub

    Private Sub comact_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comact.SelectedIndexChanged
        ' Only action 0, the reminder, shows the text, sound checkbox, path box and browse button.
        ' Action 4 hides and clears repeat in every mode. The other actions show repeat unless the
        ' mode is 4.
        Select Case comact.SelectedIndex
            Case Is = 0
                txtaddress.Visible = True
                txttext.Visible = True
                chktasksound.Visible = True
                cmdofile.Visible = True
                chkrepeat.Visible = (comactmode.SelectedIndex <> 4)
            Case 1, 2, 3
                txtaddress.Visible = False
                txttext.Visible = False
                chktasksound.Visible = False
                cmdofile.Visible = False
                chkrepeat.Visible = (comactmode.SelectedIndex <> 4)
            Case 4
                txtaddress.Visible = False
                txttext.Visible = False
                chktasksound.Visible = False
                cmdofile.Visible = False
                chkrepeat.Checked = False
                chkrepeat.Visible = False
        End Select
        ' Runs for every action change, so switching actions always drops a previously chosen
        ' sound.
        chktasksound.Checked = False
    End Sub

    Private Sub cmdofile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdofile.Click
        Dim ofn As New OpenFileDialog
        With ofn
            .Filter = "所有文件|*.*|MP3文件|*.mp3|WAV文件|*.wav|WMA文件|*.wma"
            .FilterIndex = 1
            ' Browsing starts in the wav folder under the program directory, and the current path
            ' is preselected only if that file still exists.
            .InitialDirectory = Application.StartupPath + "\wav"
            If IO.File.Exists(txtaddress.Text) Then
                .FileName = txtaddress.Text
            End If
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                txtaddress.Text = .FileName
            End If
        End With
        ' The dialog is disposed explicitly once its result has been copied out.
        ofn.Dispose()
    End Sub

    Private Sub cmdok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdok.Click
        If comactmode.SelectedIndex = 2 Then
            Dim i As Integer = 0
            ' The loop walks grpweekday.Controls by position and assumes its first seven controls
            ' are CheckBoxes. It stops at the first checked box, for example at i = 2 when only
            ' the third is checked. When none are checked it leaves with i = 7.
            Do Until CType(grpweekday.Controls.Item(i), CheckBox).Checked
                i += 1
                If i > 6 Then
                    Exit Do
                End If
            Loop
            If i = 7 Then
                MsgBox("请至少选择一天！", MsgBoxStyle.Information, "提醒")
                Exit Sub
            End If
        End If
        ' A dialog opened with "-1" adds tasks. The record passed to listfresh starts with "-1,"
        ' for an added task and "0," for an edited one. A comma typed in a field goes into it as
        ' vbNullChar, and a ";" in the reminder text as ChrW(1), so neither moves the fields
        ' after it.
        If xinrenwu Then '如果是新任务
            '第1部分：基本信息
            教师小助手.taskabout = "-1," & Replace(Trim(txttitle.Text), ",", vbNullChar) & "," & Replace(Trim(txtdescription.Text), ",", vbNullChar) & "," & comactmode.Text & ","
            '第2部分：时间
            Select Case comactmode.SelectedIndex
                ' The time is written in the same format that Load and the mode handler give the
                ' picker for this mode, so Load can parse it back with DateTime.Parse.
                Case 0, 1
                    教师小助手.taskabout = 教师小助手.taskabout & Format(dtp1.Value, "HH:mm:ss")
                Case 2  '定时（星期）
                    ' The checked days are written in order 0 to 6, each followed by ";", and the
                    ' time comes last. Checking days 1 and 3 at 08:30 gives "1;3;08:30:00".
                    For i As Integer = 0 To 6
                        If CType(grpweekday.Controls.Item("xq" & i.ToString), CheckBox).Checked Then
                            教师小助手.taskabout = 教师小助手.taskabout & i.ToString & ";"
                        End If
                    Next
                    教师小助手.taskabout = 教师小助手.taskabout & Format(dtp1.Value, "HH:mm:ss")
                Case 3, 4
                    If comactmode.SelectedIndex = 3 Then
                        教师小助手.taskabout = 教师小助手.taskabout & Format(dtp1.Value, "MM月dd日 HH:mm:ss")
                    Else
                        教师小助手.taskabout = 教师小助手.taskabout & Format(dtp1.Value, "yyyy年MM月dd日 HH:mm:ss")
                    End If
            End Select
            '第3部分：动作
            Select Case comact.SelectedIndex
                ' A reminder writes "name;text" or "name;text;soundpath". When the path box does
                ' not name an existing file, the default tixing.mp3 under the program's wav folder
                ' is saved instead. Other actions write only their name.
                Case Is = 0
                    If chktasksound.Checked Then
                        教师小助手.taskabout = 教师小助手.taskabout & "," & comact.Text & ";" & Replace(Replace(txttext.Text, ";", ChrW(1)), ",", vbNullChar) & ";" & Replace(IIf(IO.File.Exists(Trim(txtaddress.Text)), Trim(txtaddress.Text), Application.StartupPath & "\wav\tixing.mp3"), ",", vbNullChar) & ","
                    Else
                        教师小助手.taskabout = 教师小助手.taskabout & "," & comact.Text & ";" & Replace(Replace(txttext.Text, ";", ChrW(1)), ",", vbNullChar) & ","
                    End If
                Case Else
                    教师小助手.taskabout = 教师小助手.taskabout & "," & comact.Text & ","
            End Select
            '第4部分：其他标志
            If chknow.Checked Then
                If chkrepeat.Checked Then
                    taskabout = taskabout & "1,1,无"
                Else
                    taskabout = taskabout & "1,0,无"
                End If
            Else
                If chkrepeat.Checked Then
                    taskabout = taskabout & "0,1,无"
                Else
                    taskabout = taskabout & "0,0,无"
                End If
            End If
            ' The dialog stays open after adding and resets taskabout to "-1"; the next OK adds
            ' another new task. Mode, action and time are kept.
            frmmain.listfresh(taskabout)
            ' The reset only clears the text and the flags. The weekday boxes stay as they were
            ' for the next task.
            taskabout = "-1"
            txttitle.Text = ""
            txtdescription.Text = ""
            chknow.Checked = False
            chkrepeat.Checked = False
            chktasksound.Checked = False
        Else '修改现有任务
            教师小助手.taskabout = "0," & Replace(Trim(txttitle.Text), ",", vbNullChar) & "," & Replace(Trim(txtdescription.Text), ",", vbNullChar) & "," & comactmode.Text & ","
            Select Case comactmode.SelectedIndex
                Case 0, 1
                    教师小助手.taskabout = 教师小助手.taskabout & Format(dtp1.Value, "HH:mm:ss")
                Case 2
                    For i As Integer = 0 To 6
                        If CType(grpweekday.Controls.Item("xq" & i.ToString), CheckBox).Checked Then
                            教师小助手.taskabout = 教师小助手.taskabout & i.ToString & ";"
                        End If
                    Next
                    教师小助手.taskabout = 教师小助手.taskabout & Format(dtp1.Value, "HH:mm:ss")
                Case 3, 4
                    If comactmode.SelectedIndex = 3 Then
                        教师小助手.taskabout = 教师小助手.taskabout & Format(dtp1.Value, "MM月dd日 HH:mm:ss")
                    Else
                        教师小助手.taskabout = 教师小助手.taskabout & Format(dtp1.Value, "yyyy年MM月dd日 HH:mm:ss")
                    End If
            End Select
            '第3部分：动作
            Select Case comact.SelectedIndex
                Case Is = 0
                    If chktasksound.Checked Then
                        教师小助手.taskabout = 教师小助手.taskabout & "," & comact.Text & ";" & Replace(Replace(txttext.Text, ";", ChrW(1)), ",", vbNullChar) & ";" & Replace(IIf(IO.File.Exists(Trim(txtaddress.Text)), Trim(txtaddress.Text), Application.StartupPath & "\wav\tixing.mp3"), ",", vbNullChar) & ","
                    Else
                        教师小助手.taskabout = 教师小助手.taskabout & "," & comact.Text & ";" & Replace(Replace(txttext.Text, ";", ChrW(1)), ",", vbNullChar) & ","
                    End If
                Case Else
                    教师小助手.taskabout = 教师小助手.taskabout & "," & comact.Text & ","
            End Select
            '第4部分：其他标志
            If chknow.Checked Then
                If chkrepeat.Checked Then
                    taskabout = taskabout & "1,1"
                Else
                    taskabout = taskabout & "1,0"
                End If
            Else
                If chkrepeat.Checked Then
                    taskabout = taskabout & "0,1"
                Else
                    taskabout = taskabout & "0,0"
                End If
            End If
            frmmain.listfresh(taskabout)
            ' Unlike an add, an edit closes the dialog once the record has been passed to
            ' listfresh.
            Me.Close()
        End If
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ' Cancel closes without building a record or calling listfresh.
        Me.Close()
    End Sub
End Class
