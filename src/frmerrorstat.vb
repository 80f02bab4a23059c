' Keeps three linked views of the current subject's exams: each question's full mark, the selected
' student's mark per question, and per-class score rates. One OleDb command on the shared
' connection con does every read and write. Exam rows are cached in the kaoshiname table of ds.
' The selected exam's layout is split into point and its per-question remarks into examback, and
' these two arrays shape three parallel trees: TreeView1 for full marks, TreeView2 for the
' student's marks and TreeView3 for rates. In point and examback, ',' separates big questions and
' ';' their sub-questions; in stored marks and rates, ',' separates exams or classes, ';' big
' questions and ':' sub-questions. Every edit rebuilds these strings and writes them to both the
' cached row and the database.
Imports System.Data.OleDb
Public Class frmerrorstat
    ''' <summary>
    ''' One command serves every query and update in the form. Handlers clear its Parameters after
    ''' each execute so leftover '?' values never shift into the next statement.
    ''' </summary>
    Dim cmd As New OleDbCommand
    Dim da As New OleDbDataAdapter
    Dim ds As New DataSet
    ''' <summary>
    ''' View over the listexam table. RowFilter picks one class and Sort orders by 大写, and
    ''' listxuesheng is filled in that same order, so a list index is also a dv index.
    ''' </summary>
    Dim dv As New DataView
    ''' <summary>
    ''' Full marks of the selected exam, one element per big question. An element is a single value,
    ''' several values joined by ';' for sub-questions, or the single element 无 when no layout is
    ''' set.
    ''' </summary>
    Dim point() As String
    ''' <summary>
    ''' Per-question remarks with the same shape as point, so the same indexes address both arrays.
    ''' </summary>
    Dim examback() As String
    ''' <summary>
    ''' Name of the last selected student, used to keep that student selected when the exam changes.
    ''' </summary>
    Dim lastname As String
    ''' <summary>
    ''' Zero-based position of the selected exam's entry inside each student's comma-separated 错误率
    ''' field.
    ''' </summary>
    Dim k As Byte

    Private Sub cmdqiehuan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdqiehuan.Click
        Me.Close()
    End Sub

    '保存本成绩表的备注
    Private Sub cmdzuoyebeizhusave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdzuoyebeizhusave.Click
        ' Without a selected exam there is no cached row or database row to update.
        If listexam.SelectedIndex = -1 Then
            Exit Sub
        End If
        ' The cached row is updated first so that reselecting this exam later shows the new remark
        ' without reloading ds.
        ds.Tables("kaoshiname").Rows(listexam.SelectedIndex)(5) = txtexambackup.Text
        cmd.CommandText = "update kaoshiname set 得分备注=? where 考试名称=?"
        ' OleDb binds '?' placeholders by position, so the remark must be added before the exam
        ' name used in the WHERE clause.
        cmd.Parameters.AddWithValue("?", txtexambackup.Text)
        cmd.Parameters.AddWithValue("?", listexam.Text)
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()
    End Sub

    Private Sub cmd1clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1clear.Click
        ' Only empties the box and puts the caret there; nothing is stored until the save button
        ' is pressed.
        txtexambackup.Text = ""
        txtexambackup.Focus()
    End Sub

    Private Sub frmerrorstat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The menu entry is enabled again so the form can be reopened once this instance closes.
        frmmain.错误率统计ToolStripMenuItem.Enabled = True
    End Sub

    Private Sub frmerrorstat_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs on every activation, so these colours are reapplied each time the form gains focus.
        TabControl1.TabPages(0).BackColor = Me.BackColor
        TabControl1.TabPages(1).BackColor = Me.BackColor
        TabControl1.TabPages(2).BackColor = Me.BackColor
        lblzongfen.ForeColor = Color.Red
        lblshowmessage.ForeColor = Color.Blue
        lbl3showmessage.ForeColor = Color.Blue
        Label10.ForeColor = Color.Red
        Label11.ForeColor = Color.Red
    End Sub

    Private Sub frmerrorstat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The command is bound to the shared connection once here; every later handler relies on
        ' this binding.
        cmd.Connection = con
        cmd.CommandType = CommandType.Text
        Me.Text = "得分统计——（" & strfenke & "）"
        ' Classes must be loaded before the exam list is filled, because selecting the first exam
        ' below runs one query per entry of listbanji.
        banjiload()

        ' Loads the current subject's exams ordered by 排序. Column 0 is the exam name shown in
        ' listexam, so a list index equals the row index in the cached table.
        cmd.CommandText = "select * from kaoshiname where 分科标志=" & bytefenke & " order by 排序"
        da.SelectCommand = cmd
        da.Fill(ds, "kaoshiname")
        Dim i As Integer
        For i = 0 To ds.Tables("kaoshiname").Rows.Count - 1
            listexam.Items.Add(ds.Tables("kaoshiname").Rows(i)(0))
        Next
        ' Raises listexam_SelectedIndexChanged, which builds the trees and the listexam student
        ' table. Because listbanji is still unselected, that handler skips filling the student
        ' list.
        listexam.SelectedIndex = 0

        If listbanji.Items.Count <> 0 Then
            ' A class is selected only now, after dv has a table, so
            ' listbanji_SelectedIndexChanged can filter dv and fill the student list.
            listbanji.SelectedIndex = 0
        End If
        ' listbanji2 always holds at least the 所有班级 item, so index 0 exists. Selecting it draws
        ' the score rates for the first entry.
        listbanji2.SelectedIndex = 0
    End Sub

    Private Sub listexam_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles listexam.SelectedIndexChanged
        ' With no exam selected there is no layout, so only TreeView1 is emptied.
        If listexam.SelectedIndex = -1 Then
            TreeView1.Nodes.Clear()
            Exit Sub
        End If
        ' Every exam change leaves layout editing mode: the button reads 设置 again, add and delete
        ' are off and the remark group is unlocked.
        cmd1save1.Text = "设置"
        cmdaddbig.Enabled = False
        cmdaddsmall.Enabled = False
        cmd1del.Enabled = False
        grpbeizhu.Enabled = True
        txtfenshu.Text = ""
        txtexamone.Text = ""
        txtexambackup.Text = ds.Tables("kaoshiname").Rows(listexam.SelectedIndex)(5)
        TreeView2.SelectedNode = Nothing
        TreeView1.Nodes.Clear()
        TreeView2.Nodes.Clear()
        TreeView3.Nodes.Clear()
        ' Column 6 holds the layout. For example '5,3;2' gives point = {'5','3;2'}: question 1
        ' worth 5, and question 2 with sub-questions worth 3 and 2.
        point = Split(ds.Tables("kaoshiname").Rows(listexam.SelectedIndex)(6), ",")
        If point(0) <> "无" Then
            Dim i1 As Integer
            Dim i2 As Integer
            Dim arr() As String
            Dim i3 As Single
            For i1 = 0 To point.Length - 1
                arr = Split(point(i1), ";")
                ' A piece without ';' is a plain question and shows its full mark in TreeView1.
                ' TreeView2 and TreeView3 get only the number here; their values are written by
                ' the student and rate handlers.
                If arr.Length = 1 Then
                    TreeView1.Nodes.Add(i1 + 1 & Space(10 - Len(i1 + 1)) & arr(0))
                    TreeView2.Nodes.Add(i1 + 1)
                    TreeView3.Nodes.Add(i1 + 1)
                Else
                    TreeView1.Nodes.Add(i1 + 1)
                    TreeView2.Nodes.Add(i1 + 1)
                    TreeView3.Nodes.Add(i1 + 1)
                    For i2 = 0 To arr.Length - 1
                        ' The parent's full mark is the sum of its sub-questions, so '3;2' shows 5
                        ' on the parent. i3 is reset after each big question so the sums do not
                        ' carry over.
                        i3 = i3 + Val(arr(i2))
                        TreeView1.Nodes(i1).Nodes.Add(i2 + 1 & Space(10 - Len(i1 + 1)) & arr(i2))
                        TreeView2.Nodes(i1).Nodes.Add(i2 + 1)
                        TreeView3.Nodes(i1).Nodes.Add(i2 + 1)
                    Next i2
                    TreeView1.Nodes(i1).Text = i1 + 1 & Space(10 - Len(i1 + 1)) & i3
                    i3 = 0
                End If
            Next i1
        Else
            TreeView1.Nodes.Add("未设置")
            TreeView2.Nodes.Add("未设置")
            TreeView3.Nodes.Add("未设置")
        End If
        TreeView1.ExpandAll()
        TreeView2.ExpandAll()
        TreeView3.ExpandAll()


        ' Column 8 holds the remarks in the same shape, so examback lines up index for index with
        ' point.
        examback = Split(ds.Tables("kaoshiname").Rows(listexam.SelectedIndex)(8), ",")

        ' Rows are cleared rather than the table dropped, so dv keeps its table after the first
        ' exam. Each Fill below appends the rows of one class.
        If Not ds.Tables("listexam") Is Nothing Then
            ds.Tables("listexam").Rows.Clear()
        End If
        Dim i4 As Integer
        For i4 = 0 To listbanji.Items.Count - 1
            ' Each class has its own student table. The subquery keeps only names listed for that
            ' class in the table named after the exam, and the class name comes back as a constant
            ' 班级 column that the dv filter uses.
            cmd.CommandText = "select '" & listbanji.Items(i4) & "' as 班级,姓名,大写,错误率 from " & listbanji.Items(i4) & " where 姓名 in (select 姓名 from " & listexam.Text & " where 班级='" & listbanji.Items(i4) & "')"
            da.Fill(ds, "listexam")
        Next

        ' Column 4 counts from 1. For example a value of 3 gives k = 2, which selects the third
        ' comma-separated entry of each student's 错误率.
        k = ds.Tables("kaoshiname").Rows(listexam.SelectedIndex)(4) - 1
        dv.Table = ds.Tables("listexam")
        listxuesheng.Items.Clear()
        ' At form load no class is selected yet, so this block is skipped and the list is filled
        ' later when listbanji is set.
        If listbanji.SelectedIndex <> -1 Then
            dv.RowFilter = "班级='" & listbanji.Text & "'"
            dv.Sort = "大写"
            listxuesheng.Items.Clear()
            Dim i As Integer
            For i = 0 To dv.Count - 1
                listxuesheng.Items.Add(dv(i)(1))
            Next

            lblstudentsum.Text = "共" & listxuesheng.Items.Count & "人"

            ' Keeps the same student selected across exam changes. If the name is not in this
            ' class, the For ends with i6 equal to Count and the first student, if any, is chosen.
            If lastname <> "" Then
                Dim i6 As Integer
                For i6 = 0 To listxuesheng.Items.Count - 1
                    If listxuesheng.Items(i6) = lastname Then
                        listxuesheng.SelectedIndex = i6
                        Exit For
                    End If
                Next
                If i6 = listxuesheng.Items.Count And i6 <> 0 Then
                    listxuesheng.SelectedIndex = 0
                End If
            ElseIf listxuesheng.Items.Count <> 0 Then
                listxuesheng.SelectedIndex = 0
            End If

        End If

        ' The score-rate tab is drawn from point as well, so it is redrawn for the new exam.
        listbanji2_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub cmd1save1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1save1.Click
        ' The button doubles as a mode switch. 设置 enters layout editing, enables add and delete
        ' and locks the remark group; 保存 writes the edited layout and returns to view mode.
        If cmd1save1.Text = "设置" Then
            cmd1save1.Text = "保存"
            cmdaddbig.Enabled = True
            cmdaddsmall.Enabled = True
            cmd1del.Enabled = True
            grpbeizhu.Enabled = False
        Else
            Dim i8 As Integer
            Dim st As String
            ' Joins point back with ','. For example {'5','3;2'} becomes '5,3;2,', and the
            ' trailing comma is cut off on the next line.
            For i8 = 0 To point.Length - 1
                st = st & point(i8) & ","
            Next
            st = Microsoft.VisualBasic.Left(st, Len(st) - 1)
            ds.Tables("kaoshiname").Rows(listexam.SelectedIndex)(6) = st
            ' Parameters are cleared first so nothing left on the shared command shifts the
            ' positional '?' values.
            cmd.CommandText = "update kaoshiname set 分值=? where 考试名称=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", st)
            cmd.Parameters.AddWithValue("?", listexam.Text)
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
            st = ""
            ' examback is joined the same way, so its stored shape stays matched with the stored
            ' layout.
            For i8 = 0 To examback.Length - 1
                st = st & examback(i8) & ","
            Next
            st = Microsoft.VisualBasic.Left(st, Len(st) - 1)
            ds.Tables("kaoshiname").Rows(listexam.SelectedIndex)(8) = st
            cmd.CommandText = "update kaoshiname set 各题备注=? where 考试名称=?"
            cmd.Parameters.AddWithValue("?", st)
            cmd.Parameters.AddWithValue("?", listexam.Text)
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            cmd1save1.Text = "设置"
            cmdaddbig.Enabled = False
            cmdaddsmall.Enabled = False
            cmd1del.Enabled = False
            grpbeizhu.Enabled = True

            ' Rewrites the texts of TreeView2's nodes for the current student, so the marks tab
            ' follows the saved layout.
            listxuesheng_SelectedIndexChanged(sender, e)
        End If
    End Sub

    Private Sub cmdaddbig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdaddbig.Click
        Dim quliang As String
        ' The entered count is taken as text, so it is validated before use.
        quliang = InputBox("最少添加  1  个！", "添加大题", "1")
        If Not IsNumeric(quliang) Then
            MsgBox("请输入数学！", MsgBoxStyle.Exclamation, "提醒")
            Exit Sub
        End If
        ' Int(Val()) drops any fraction, so '2.7' adds two questions and anything below 1 is
        ' refused.
        If Int(Val(quliang)) < 1 Then
            MsgBox("输入必须大于1！", MsgBoxStyle.Exclamation, "提醒")
            Exit Sub
        End If
        ' The placeholder node must go first so that the first real question is numbered 1.
        If TreeView1.Nodes(0).Text = "未设置" Then
            TreeView1.Nodes.Clear()
            TreeView2.Nodes.Clear()
            TreeView3.Nodes.Clear()
        End If
        Dim i9 As Double
        For i9 = 1 To Int(Val(quliang))
            ' With no questions yet, point and examback still hold 无, so each is reset to a single
            ' new element instead of being extended.
            If TreeView1.GetNodeCount(False) = 0 Then
                ReDim point(0)
                point(0) = "0"
                ReDim examback(0)
                examback(0) = ""
            Else
                ' ReDim Preserve with the old Length as upper bound adds exactly one element. The
                ' new question starts with full mark 0 and an empty remark.
                ReDim Preserve point(point.Length)
                point(point.Length - 1) = "0"
                ReDim Preserve examback(examback.Length)
                examback(examback.Length - 1) = ""
            End If
            ' TreeView1 gets its node last because its count supplies the new number for all three
            ' trees; adding it first would number the other two one higher.
            TreeView2.Nodes.Add(TreeView1.GetNodeCount(False) + 1)
            TreeView3.Nodes.Add(TreeView1.GetNodeCount(False) + 1)
            TreeView1.Nodes.Add(TreeView1.GetNodeCount(False) + 1 & Space(10 - Len(TreeView1.GetNodeCount(False) + 1)) & "0")
        Next
    End Sub

    Private Sub cmdaddsmall_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdaddsmall.Click
        ' Sub-questions can only hang under a top-level node, so both an empty selection and a
        ' selected sub-question are refused.
        If TreeView1.SelectedNode Is Nothing Then
            MsgBox("请选择要添加小题的大题！", MsgBoxStyle.Exclamation, "提醒")
            Exit Sub
        End If
        If Not TreeView1.SelectedNode.Parent Is Nothing Then
            MsgBox("请选择要添加小题的大题！", MsgBoxStyle.Exclamation, "提醒")
            Exit Sub
        End If
        ' The placeholder is not a question and has no slot in point to extend.
        If TreeView1.Nodes(0).Text = "未设置" Then
            MsgBox("请先添加大题！", MsgBoxStyle.Exclamation, "提醒")
            Exit Sub
        End If
        Dim quliang As String
        quliang = InputBox("如果本大量下原来没有小题，则最少添加  2  个！如果已有小题，则可添加一个", "添加小题")
        If Not IsNumeric(quliang) Then
            MsgBox("请输入数学！", MsgBoxStyle.Exclamation, "提醒")
            Exit Sub
        End If
        ' A question that becomes split needs at least two parts, because a single piece would
        ' read back as a plain question when point is split on ';'.
        If TreeView1.SelectedNode.GetNodeCount(False) = 0 And Val(quliang) < 2 Then
            MsgBox("输入必须大于2！", MsgBoxStyle.Exclamation, "提醒")
            Exit Sub
        End If

        Dim i11 As Byte
        Dim i10 As Double
        i11 = TreeView1.SelectedNode.Index
        ' Converting a plain question discards its old full mark and remark. For example adding 3
        ' builds '0;0;0' and ';;' once the trailing separator is cut.
        If TreeView1.Nodes(i11).GetNodeCount(False) = 0 Then
            point(i11) = ""
            examback(i11) = ""
            For i10 = 1 To Int(Val(quliang))
                TreeView2.Nodes(i11).Nodes.Add(TreeView1.Nodes(i11).GetNodeCount(False) + 1)
                TreeView3.Nodes(i11).Nodes.Add(TreeView1.Nodes(i11).GetNodeCount(False) + 1)
                TreeView1.Nodes(i11).Nodes.Add(TreeView1.Nodes(i11).GetNodeCount(False) + 1 & Space(10 - Len(TreeView1.Nodes(i11).GetNodeCount(False) + 1)) & "0")
                point(i11) = point(i11) & "0;"
                examback(i11) = examback(i11) & ";"
            Next i10
            point(i11) = Microsoft.VisualBasic.Left(point(i11), Len(point(i11)) - 1)
            examback(i11) = Microsoft.VisualBasic.Left(examback(i11), Len(examback(i11)) - 1)
        Else

            For i10 = 1 To Int(Val(quliang))
                TreeView2.Nodes(i11).Nodes.Add(TreeView1.Nodes(i11).GetNodeCount(False) + 1)
                TreeView3.Nodes(i11).Nodes.Add(TreeView1.Nodes(i11).GetNodeCount(False) + 1)
                TreeView1.Nodes(i11).Nodes.Add(TreeView1.Nodes(i11).GetNodeCount(False) + 1 & Space(10 - Len(TreeView1.Nodes(i11).GetNodeCount(False) + 1)) & "0")
                ' Extending a question that already has sub-questions appends ';0'; for example
                ' '3;2' with one more becomes '3;2;0'.
                point(i11) = point(i11) & ";0"
                examback(i11) = examback(i11) & ";"
            Next i10
        End If
        Dim arr() As String
        ' The parent's full mark is recomputed from its sub-marks, so '3;2;0' shows 5.
        arr = Split(point(i11), ";")
        Dim i12 As Integer
        Dim i13 As Single
        For i12 = 0 To arr.Length - 1
            i13 = i13 + Val(arr(i12))
        Next
        TreeView1.Nodes(i11).Text = i11 + 1 & Space(10 - Len(i11 + 1)) & i13
        TreeView1.ExpandAll()
        TreeView2.ExpandAll()
        TreeView3.ExpandAll()
    End Sub

    Private Sub cmd1del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1del.Click
        ' Deletions change only the trees and the in-memory point and examback; the database is
        ' written when 保存 is pressed.
        If TreeView1.SelectedNode Is Nothing Then
            MsgBox("请选择题号！", MsgBoxStyle.Exclamation, "提醒")
            Exit Sub
        End If
        ' The placeholder has no question behind it, so there is nothing to delete.
        If TreeView1.Nodes(0).Text = "未设置" Then
            Exit Sub
        End If
        ' A top-level selection removes the last big question, whichever one is selected, and
        ' shortens point and examback by one to match.
        If TreeView1.SelectedNode.Parent Is Nothing Then
            Dim k5 As Byte
            k5 = TreeView1.GetNodeCount(False) - 1
            TreeView1.Nodes.Remove(TreeView1.Nodes(k5))
            TreeView2.Nodes.Remove(TreeView2.Nodes(k5))
            TreeView3.Nodes.Remove(TreeView3.Nodes(k5))
            ' Deleting the only question returns the exam to the unset state 无, with placeholder
            ' nodes in all three trees.
            If k5 = 0 Then
                ReDim point(0)
                point(0) = "无"
                ReDim examback(0)
                examback(0) = "无"
                TreeView1.Nodes.Add("未设置")
                TreeView2.Nodes.Add("未设置")
                TreeView3.Nodes.Add("未设置")

            Else
                ReDim Preserve point(k5 - 1)
                ReDim Preserve examback(k5 - 1)

            End If
        Else
            Dim i14 As Byte
            Dim i15 As Byte
            i14 = TreeView1.SelectedNode.Parent.Index
            i15 = TreeView1.Nodes(i14).GetNodeCount(False) - 1
            ' With exactly two sub-questions, removing one would leave a single piece that reads
            ' back as a plain question. So both are removed and the first one's mark becomes the
            ' question's own mark: '4;6' becomes '4'.
            If i15 = 1 Then
                TreeView1.Nodes(i14).Nodes.Remove(TreeView1.Nodes(i14).Nodes(i15))
                TreeView1.Nodes(i14).Nodes.Remove(TreeView1.Nodes(i14).Nodes(i15 - 1))
                TreeView2.Nodes(i14).Nodes.Remove(TreeView2.Nodes(i14).Nodes(i15))
                TreeView2.Nodes(i14).Nodes.Remove(TreeView2.Nodes(i14).Nodes(i15 - 1))
                TreeView3.Nodes(i14).Nodes.Remove(TreeView3.Nodes(i14).Nodes(i15))
                TreeView3.Nodes(i14).Nodes.Remove(TreeView3.Nodes(i14).Nodes(i15 - 1))

                point(i14) = Microsoft.VisualBasic.Left(point(i14), InStr(point(i14), ";") - 1)

                examback(i14) = Microsoft.VisualBasic.Left(examback(i14), InStr(examback(i14), ";") - 1)
                TreeView1.Nodes(i14).Text = i14 + 1 & Space(10 - Len(i14 + 1)) & point(i14)


            Else
                ' Otherwise only the last sub-question goes: '3;2;5' becomes '3;2' and the parent
                ' shows 5.
                TreeView1.Nodes(i14).Nodes.Remove(TreeView1.Nodes(i14).Nodes(i15))
                TreeView2.Nodes(i14).Nodes.Remove(TreeView2.Nodes(i14).Nodes(i15))
                TreeView3.Nodes(i14).Nodes.Remove(TreeView3.Nodes(i14).Nodes(i15))
                point(i14) = Microsoft.VisualBasic.Left(point(i14), InStrRev(point(i14), ";") - 1)
                examback(i14) = Microsoft.VisualBasic.Left(examback(i14), InStrRev(examback(i14), ";") - 1)
                Dim arr() As String
                arr = Split(point(i14), ";")
                Dim i17 As Integer
                Dim i18 As Single
                For i17 = 0 To arr.Length - 1
                    i18 = i18 + Val(arr(i17))
                Next
                TreeView1.Nodes(i14).Text = i14 + 1 & Space(10 - Len(i14 + 1)) & i18
            End If
        End If
    End Sub

    Private Sub TreeView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.DoubleClick
        ' Moves the caret to the mark box so the selected question's full mark can be typed over
        ' at once.
        txtfenshu.Focus()
        txtfenshu.SelectAll()
    End Sub

    Private Sub TreeView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeView1.KeyUp

        ' Delete works only in editing mode and Space only in view mode, matching which buttons
        ' are enabled in each mode.
        If e.KeyCode = Keys.Delete And cmd1save1.Text = "保存" Then
            cmd1del_Click(sender, e)
        End If

        If e.KeyCode = Keys.Space And cmd1save1.Text = "设置" Then
            TreeView1_DoubleClick(sender, e)
        End If
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        If TreeView1.SelectedNode Is Nothing Then
            txtfenshu.Text = ""
            txtexambackup.Text = ""
        Else
            ' A big question with sub-questions has a mark derived from its parts, so saving is
            ' disabled for it and the box is left empty.
            If TreeView1.SelectedNode.Parent Is Nothing Then
                If TreeView1.SelectedNode.GetNodeCount(False) = 0 Then
                    cmd1save2.Enabled = True
                    txtfenshu.Text = point(TreeView1.SelectedNode.Index)
                    txtexamone.Text = examback(TreeView1.SelectedNode.Index)
                Else
                    cmd1save2.Enabled = False
                    txtfenshu.Text = ""
                    txtexamone.Text = "这个分数不能修改，它是随着小题的分数而改变！"
                End If
            Else
                cmd1save2.Enabled = True
                Dim i6 As Byte
                Dim i7 As Byte
                i6 = TreeView1.SelectedNode.Parent.Index
                i7 = TreeView1.SelectedNode.Index

                Dim arr() As String
                ' A sub-question's mark and remark are picked from the parent's ';'-split strings
                ' by the sub-node's index.
                arr = Split(point(i6), ";")
                txtfenshu.Text = arr(i7)
                arr = Split(examback(i6), ";")
                txtexamone.Text = arr(i7)
            End If
        End If
    End Sub

    Private Sub cmd1save2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1save2.Click
        If TreeView1.SelectedNode Is Nothing Then
            MsgBox("未选中题号！", MsgBoxStyle.Exclamation, "提醒")
            Exit Sub
        End If
        ' Trim lets this check pass the space typed to trigger the save from txtfenshu_KeyUp.
        If Not IsNumeric(Trim(txtfenshu.Text)) Then
            MsgBox("分数必须是数字！", MsgBoxStyle.Exclamation, "提醒")
            txtfenshu.Focus()
            Exit Sub
        End If

        If Val(Trim(txtfenshu.Text)) < 0 Then
            MsgBox("分数不能为负！", MsgBoxStyle.Exclamation, "提醒")
            txtfenshu.Focus()
            Exit Sub
        End If
        ' An ASCII ',' or ';' in a remark would break the delimiters of examback, so they are
        ' swapped for their full-width forms.
        txtexamone.Text = Replace(txtexamone.Text, ",", "，")
        txtexamone.Text = Replace(txtexamone.Text, ";", "；")

        Dim i10 As Integer
        Dim st As String
        st = ""
        ' This save writes straight to the database in either mode, updating the cached row before
        ' each statement.
        If TreeView1.SelectedNode.Parent Is Nothing Then
            Dim i1 As Byte
            i1 = TreeView1.SelectedNode.Index
            point(i1) = Trim(txtfenshu.Text)
            For i10 = 0 To point.Length - 1
                st = st & point(i10) & ","
            Next
            st = Microsoft.VisualBasic.Left(st, Len(st) - 1)
            ds.Tables("kaoshiname").Rows(listexam.SelectedIndex)(6) = st
            cmd.CommandText = "update kaoshiname set 分值=? where 考试名称=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", st)
            cmd.Parameters.AddWithValue("?", listexam.Text)
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            examback(i1) = txtexamone.Text
            st = ""
            For i10 = 0 To examback.Length - 1
                st = st & examback(i10) & ","
            Next
            st = Microsoft.VisualBasic.Left(st, Len(st) - 1)
            ds.Tables("kaoshiname").Rows(listexam.SelectedIndex)(8) = st
            cmd.CommandText = "update kaoshiname set 各题备注=? where 考试名称=?"
            cmd.Parameters.AddWithValue("?", st)
            cmd.Parameters.AddWithValue("?", listexam.Text)
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

        Else
            Dim i1 As Byte
            Dim i2 As Byte

            i1 = TreeView1.SelectedNode.Index
            i2 = TreeView1.SelectedNode.Parent.Index
            Dim arr() As String
            ' For a sub-question only its slot in the parent's ';' string changes. For example
            ' setting sub 2 of '3;2' to 4 gives '3;4', and the whole list is then rejoined with
            ' ','.
            arr = Split(point(i2), ";")
            arr(i1) = Trim(txtfenshu.Text)
            For i10 = 0 To arr.Length - 1
                st = st & arr(i10) & ";"
            Next
            st = Microsoft.VisualBasic.Left(st, Len(st) - 1)
            point(i2) = st
            st = ""
            For i10 = 0 To point.Length - 1
                st = st & point(i10) & ","
            Next
            st = Microsoft.VisualBasic.Left(st, Len(st) - 1)
            ds.Tables("kaoshiname").Rows(listexam.SelectedIndex)(6) = st
            cmd.CommandText = "update kaoshiname set 分值=? where 考试名称=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", st)
            cmd.Parameters.AddWithValue("?", listexam.Text)
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            ' The remark goes through the same two joins, so examback keeps the shape of point.
            arr = Split(examback(i2), ";")
            arr(i1) = txtexamone.Text
            st = ""
            For i10 = 0 To arr.Length - 1
                st = st & arr(i10) & ";"
            Next
            st = Microsoft.VisualBasic.Left(st, Len(st) - 1)
            examback(i2) = st
            st = ""
            For i10 = 0 To examback.Length - 1
                st = st & examback(i10) & ","
            Next
            st = Microsoft.VisualBasic.Left(st, Len(st) - 1)
            ds.Tables("kaoshiname").Rows(listexam.SelectedIndex)(8) = st
            cmd.CommandText = "update kaoshiname set 各题备注=? where 考试名称=?"
            cmd.Parameters.AddWithValue("?", st)
            cmd.Parameters.AddWithValue("?", listexam.Text)
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
        End If

        ' Rewrites the node's own text with the new mark, keeping the number-spaces-value form
        ' that other code reads after the last space.
        TreeView1.SelectedNode.Text = TreeView1.SelectedNode.Index + 1 & Space(10 - Len(TreeView1.SelectedNode.Index + 1)) & Trim(txtfenshu.Text)
        ' A sub-question edit changes its parent's total, so '3;4' makes the parent show 7.
        If Not TreeView1.SelectedNode.Parent Is Nothing Then
            Dim arr() As String
            Dim i3 As Single = 0
            arr = Split(point(TreeView1.SelectedNode.Parent.Index), ";")
            Dim ii As Integer
            For ii = 0 To arr.Length - 1
                i3 = i3 + Val(arr(ii))
            Next
            TreeView1.Nodes(TreeView1.SelectedNode.Parent.Index).Text = TreeView1.SelectedNode.Parent.Index + 1 & Space(10 - Len(TreeView1.SelectedNode.Parent.Index + 1)) & i3
        End If
        TreeView1.Focus()
    End Sub

    Private Sub txtfenshu_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtfenshu.KeyUp
        ' Space saves when the selected question is editable; otherwise any key sends focus back
        ' to the tree.
        If cmd1save2.Enabled Then
            If e.KeyCode = Keys.Space Then
                cmd1save2_Click(sender, e)
            End If
        Else
            TreeView1.Focus()
        End If
    End Sub

    Private Sub listbanji_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listbanji.SelectedIndexChanged
        ' The list is emptied first so that no class being selected leaves no students shown.
        listxuesheng.Items.Clear()
        If listbanji.SelectedIndex = -1 Then
            Exit Sub
        End If

        ' Same filter and sort as in the exam handler, so list order and dv order match.
        dv.RowFilter = "班级='" & listbanji.Text & "'"
        dv.Sort = "大写"

        listxuesheng.Items.Clear()
        Dim i As Integer
        For i = 0 To dv.Count - 1
            listxuesheng.Items.Add(dv(i)(1))
        Next
        lblstudentsum.Text = "共" & listxuesheng.Items.Count & "人"

        ' Selecting the first student raises listxuesheng_SelectedIndexChanged, which fills
        ' TreeView2.
        If listxuesheng.Items.Count <> 0 Then
            listxuesheng.SelectedIndex = 0
        End If

    End Sub

    Private Sub txtshou_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtshou.KeyUp
        ' Arrow keys move through the student list without leaving the search box, and Space jumps
        ' to the marks tree.
        If listxuesheng.SelectedIndex = -1 Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Down Then
            If Not listxuesheng.SelectedIndex = listxuesheng.Items.Count - 1 Then
                listxuesheng.SelectedIndex += 1
            End If
        ElseIf e.KeyCode = Keys.Up Then
            If Not listxuesheng.SelectedIndex = 0 Then
                listxuesheng.SelectedIndex -= 1
                ' Puts the caret back at the end of the search text after moving up.
                txtshou.SelectionStart = Len(txtshou.Text)
            End If
        ElseIf e.KeyCode = Keys.Space Then
            TreeView2.Focus()
        End If

    End Sub

    Private Sub listxuesheng_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles listxuesheng.DoubleClick
        TreeView2.Focus()
    End Sub

    Private Sub txtshou_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtshou.TextChanged
        ' A trailing space is ignored, so the Space that moves focus to the tree does not restart
        ' the search.
        If listbanji.SelectedIndex <> -1 And Microsoft.VisualBasic.Right(txtshou.Text, 1) <> " " And txtshou.Text <> "" And listxuesheng.Items.Count <> 0 Then
            Dim i As Integer
            For i = 0 To dv.Count - 1
                ' Case-insensitive prefix match on 大写. dv and listxuesheng share one order, so dv
                ' index i is also the list index to select and scroll to.
                If UCase(txtshou.Text) = UCase(Microsoft.VisualBasic.Left(dv(i)(2), Len(txtshou.Text))) Then
                    listxuesheng.SelectedIndex = i
                    listxuesheng.TopIndex = i
                    Exit For
                End If
            Next i
        End If
    End Sub

    Private Sub listxuesheng_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles listxuesheng.SelectedIndexChanged
        ' lastname is kept even when the layout is unset, so the student can be reselected after
        ' switching exams.
        If listxuesheng.SelectedIndex <> -1 Then
            lastname = listxuesheng.Text
        End If
        ' With no layout there are no question nodes to fill, so both summaries show 未设置.
        If point(0) = "无" Then
            showmessage(3)
            Exit Sub
        End If
        If listxuesheng.SelectedIndex = -1 Then
            Exit Sub
        End If
        Dim i8 As Integer
        Dim arr, arr1, arr2, arr3 As String()
        ' Column 3 is the student's 错误率 with one ','-separated entry per exam. Entry k holds this
        ' exam's marks, with ';' between big questions and ':' between sub-marks.
        arr = Split(dv(listxuesheng.SelectedIndex)(3), ",")
        arr3 = Split(arr(k), ";")
        ' 无 marks a student without recorded marks for this exam; every node then shows 0.
        If arr3(0) <> "无" Then
            ' Example: with point {'5','3;2'} and entry '4;3:1', question 1 shows 4, sub-questions
            ' 2.1 and 2.2 show 3 and 1, and question 2 shows their sum 4. Pieces missing from a
            ' shorter entry, such as questions added later, show 0.
            For i8 = 0 To point.Length - 1
                If i8 <= arr3.Length - 1 Then
                    arr1 = Split(arr3(i8), ":")
                    arr2 = Split(point(i8), ";")
                    If arr2.Length = 1 Then
                        TreeView2.Nodes(i8).Text = i8 + 1 & Space(10 - Len(i8 + 1)) & arr1(0)
                    Else
                        Dim i4 As Integer
                        For i4 = 0 To arr2.Length - 1
                            If i4 <= arr1.Length - 1 Then
                                TreeView2.Nodes(i8).Nodes(i4).Text = i4 + 1 & Space(10 - Len(i4 + 1)) & arr1(i4)
                            Else
                                TreeView2.Nodes(i8).Nodes(i4).Text = i4 + 1 & Space(10 - Len(i4 + 1)) & "0"
                            End If
                        Next i4
                        Dim i5 As Single = 0
                        For i4 = 0 To arr2.Length - 1
                            ' The parent total is read back from each child's text after the last
                            ' space, so 0-filled parts add nothing.
                            i5 = i5 + Val(Mid(TreeView2.Nodes(i8).Nodes(i4).Text, InStrRev(TreeView2.Nodes(i8).Nodes(i4).Text, " ") + 1))
                        Next i4
                        TreeView2.Nodes(i8).Text = i8 + 1 & Space(10 - Len(i8 + 1)) & i5

                    End If
                Else
                    arr2 = Split(point(i8), ";")
                    If arr2.Length = 1 Then
                        TreeView2.Nodes(i8).Text = i8 + 1 & Space(10 - Len(i8 + 1)) & "0"
                    Else
                        Dim i4 As Integer
                        For i4 = 0 To arr2.Length - 1
                            TreeView2.Nodes(i8).Nodes(i4).Text = i4 + 1 & Space(10 - Len(i4 + 1)) & "0"
                        Next i4
                        TreeView2.Nodes(i8).Text = i8 + 1 & Space(10 - Len(i8 + 1)) & "0"
                    End If
                End If
            Next
        Else
            For i8 = 0 To point.Length - 1
                arr1 = Split(point(i8), ";")
                If arr1.Length = 1 Then
                    TreeView2.Nodes(i8).Text = i8 + 1 & Space(10 - Len(i8 + 1)) & "0"
                Else
                    Dim i4 As Integer
                    For i4 = 0 To arr1.Length - 1
                        TreeView2.Nodes(i8).Nodes(i4).Text = i4 + 1 & Space(10 - Len(i4 + 1)) & "0"
                    Next i4
                    TreeView2.Nodes(i8).Text = i8 + 1 & Space(10 - Len(i8 + 1)) & "0"
                End If
            Next
        End If


        ' Clearing the selection leaves the rate labels empty until a node is chosen.
        TreeView2.SelectedNode = Nothing

        lblscorerate.Text = ""
        lblzongfen.Text = ""
        txt2fenshu.Text = ""
        showmessage(1)

    End Sub

    Private Sub TreeView2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeView2.KeyUp
        If e.KeyCode = Keys.Space Then
            ' A big question with sub-questions is derived from its parts, so Space does not open
            ' it for editing.
            If TreeView2.SelectedNode.Parent Is Nothing And TreeView2.SelectedNode.GetNodeCount(False) <> 0 Then
                Exit Sub
            End If

            txt2fenshu.Focus()
            txt2fenshu.SelectAll()
        End If
    End Sub

    Private Sub TreeView2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView2.DoubleClick
        ' Same rule as the Space key: a split question's own mark cannot be edited.
        If TreeView2.SelectedNode.Parent Is Nothing And TreeView2.SelectedNode.GetNodeCount(False) <> 0 Then
            Exit Sub
        End If

        txt2fenshu.Focus()
        txt2fenshu.SelectAll()
    End Sub

    Private Sub TreeView2_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView2.AfterSelect
        lbltihao.Text = ""
        txt2fenshu.Text = ""
        If listxuesheng.SelectedIndex = -1 Then
            Exit Sub
        End If
        If TreeView2.SelectedNode Is Nothing Then
            Exit Sub
        End If
        ' A split question's mark is shown read-only; other nodes can be edited in txt2fenshu.
        If TreeView2.SelectedNode.Parent Is Nothing And TreeView2.SelectedNode.GetNodeCount(False) <> 0 Then
            txt2fenshu.ReadOnly = True
            txt2fenshu.Text = Mid(TreeView2.SelectedNode.Text, InStrRev(TreeView2.SelectedNode.Text, " ") + 1)
        Else
            txt2fenshu.ReadOnly = False
            txt2fenshu.Text = Mid(TreeView2.SelectedNode.Text, InStrRev(TreeView2.SelectedNode.Text, " ") + 1)
        End If
        ' The question label reads like '2' or '2.1'. The full mark comes from the TreeView1 node
        ' at the same position, since all three trees share one shape.
        If TreeView2.SelectedNode.Parent Is Nothing Then
            lbltihao.Text = TreeView2.SelectedNode.Index + 1
            lblzongfen.Text = Mid(TreeView1.Nodes(TreeView2.SelectedNode.Index).Text, InStrRev(TreeView1.Nodes(TreeView2.SelectedNode.Index).Text, " ") + 1)
        Else
            lbltihao.Text = TreeView2.SelectedNode.Parent.Index + 1 & "." & TreeView2.SelectedNode.Index + 1
            lblzongfen.Text = Mid(TreeView1.Nodes(TreeView2.SelectedNode.Parent.Index).Nodes(TreeView2.SelectedNode.Index).Text, InStrRev(TreeView1.Nodes(TreeView2.SelectedNode.Parent.Index).Nodes(TreeView2.SelectedNode.Index).Text, " ") + 1)
        End If
        Dim i19 As Single
        ' Rate = mark / full mark. For example 3 of 5 gives 60.00% and is shown in blue, since 0.6
        ' is the cutoff.
        i19 = Val(txt2fenshu.Text) / Val(lblzongfen.Text)
        lblscorerate.Text = Format(i19, "0.00%")
        If i19 >= 0.6 Then
            lblscorerate.ForeColor = Color.Blue
        Else
            lblscorerate.ForeColor = Color.Red
        End If
    End Sub

    Private Sub txt2fenshu_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt2fenshu.KeyUp
        If listxuesheng.SelectedIndex = -1 Or TreeView2.SelectedNode Is Nothing Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Space Then
            Dim i20, i21 As Integer
            Dim i22 As Single
            Dim st As String
            ' An empty box keeps the current mark by reloading it from the node.
            If Trim(txt2fenshu.Text) = "" Then
                txt2fenshu.Text = Mid(TreeView2.SelectedNode.Text, InStrRev(TreeView2.SelectedNode.Text, " ") + 1)
            Else
                If Not IsNumeric(Trim(txt2fenshu.Text)) Then
                    MsgBox("分数必须为数值1", MsgBoxStyle.Exclamation, "警告")
                    txt2fenshu.Focus()
                    txt2fenshu.Text = ""
                    Exit Sub
                End If


                ' Abs lets a negative entry through as long as its size does not exceed the full
                ' mark.
                If Math.Abs(Val(Trim(txt2fenshu.Text))) > Val(lblzongfen.Text) Then
                    MsgBox("不能超过总分！", MsgBoxStyle.Exclamation, "提醒")
                    txt2fenshu.Focus()
                    txt2fenshu.Text = ""
                    Exit Sub
                End If
            End If
            ' A negative value counts as points lost: with full mark 5, entering -2 stores 3.
            If Val(Trim(txt2fenshu.Text)) >= 0 Then
                TreeView2.SelectedNode.Text = TreeView2.SelectedNode.Index + 1 & Space(10 - Len(TreeView2.SelectedNode.Index + 1)) & Trim(txt2fenshu.Text)
            Else
                TreeView2.SelectedNode.Text = TreeView2.SelectedNode.Index + 1 & Space(10 - Len(TreeView2.SelectedNode.Index + 1)) & Val(lblzongfen.Text) + Val(Trim(txt2fenshu.Text))

            End If

            ' A changed sub-mark is summed again into its parent so the parent text stays current.
            If Not TreeView2.SelectedNode.Parent Is Nothing Then
                For i20 = 0 To TreeView2.SelectedNode.Parent.GetNodeCount(False) - 1
                    i22 = i22 + Val(Mid(TreeView2.SelectedNode.Parent.Nodes(i20).Text, InStrRev(TreeView2.SelectedNode.Parent.Nodes(i20).Text, " ") + 1))
                Next
                TreeView2.SelectedNode.Parent.Text = TreeView2.SelectedNode.Parent.Index + 1 & Space(10 - Len(TreeView2.SelectedNode.Parent.Index + 1)) & i22
            End If

            ' Rebuilds this exam's whole entry from TreeView2, with sub-marks joined by ':' and
            ' big questions by ';'. For example marks 4, then 3 and 1 under question 2, give
            ' '4;3:1'.
            For i20 = 0 To TreeView2.GetNodeCount(False) - 1

                If Not TreeView2.Nodes(i20).GetNodeCount(False) = 0 Then
                    For i21 = 0 To TreeView2.Nodes(i20).GetNodeCount(False) - 1
                        st = st & Mid(TreeView2.Nodes(i20).Nodes(i21).Text, InStrRev(TreeView2.Nodes(i20).Nodes(i21).Text, " ") + 1) & ":"
                    Next i21
                    st = Microsoft.VisualBasic.Left(st, Len(st) - 1)
                    st = st & ";"
                Else
                    st = st & Mid(TreeView2.Nodes(i20).Text, InStrRev(TreeView2.Nodes(i20).Text, " ") + 1) & ";"
                End If

            Next

            st = Microsoft.VisualBasic.Left(st, Len(st) - 1)
            Dim arr() As String
            ' Only entry k of the student's ','-list is replaced, leaving other exams' entries as
            ' they are. The view row and the class table named by column 0 are both updated, keyed
            ' by 姓名.
            arr = Split(dv(listxuesheng.SelectedIndex)(3), ",")
            arr(k) = st
            st = ""
            For i20 = 0 To arr.Length - 1
                st = st & arr(i20) & ","
            Next
            st = Microsoft.VisualBasic.Left(st, Len(st) - 1)
            dv(listxuesheng.SelectedIndex)(3) = st
            cmd.CommandText = "update " & dv(listxuesheng.SelectedIndex)(0) & " set 错误率=? where 姓名=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", st)
            cmd.Parameters.AddWithValue("?", dv(listxuesheng.SelectedIndex)(1))
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
            ' The summary is redrawn so grouping and colours follow the new mark.
            showmessage(1)

            ' Moves to the next editable node and wraps from the last to the first. A split
            ' question is entered at its first sub-question, so marks can be typed in one pass.
            If TreeView2.SelectedNode.Parent Is Nothing Then
                If TreeView2.SelectedNode.NextNode Is Nothing Then
                    If TreeView2.Nodes(0).GetNodeCount(False) = 0 Then
                        TreeView2.SelectedNode = TreeView2.Nodes(0)
                    Else
                        TreeView2.SelectedNode = TreeView2.Nodes(0).Nodes(0)
                    End If
                Else
                    If TreeView2.SelectedNode.NextNode.GetNodeCount(False) = 0 Then
                        TreeView2.SelectedNode = TreeView2.SelectedNode.NextNode
                    Else
                        TreeView2.SelectedNode = TreeView2.SelectedNode.NextNode.Nodes(0)
                    End If
                End If
            Else
                If TreeView2.SelectedNode.NextNode Is Nothing Then
                    If TreeView2.SelectedNode.Parent.NextNode Is Nothing Then
                        If TreeView2.Nodes(0).GetNodeCount(False) = 0 Then
                            TreeView2.SelectedNode = TreeView2.Nodes(0)
                        Else
                            TreeView2.SelectedNode = TreeView2.Nodes(0).Nodes(0)
                        End If
                    Else
                        If TreeView2.SelectedNode.Parent.NextNode.GetNodeCount(False) = 0 Then
                            TreeView2.SelectedNode = TreeView2.SelectedNode.Parent.NextNode
                        Else
                            TreeView2.SelectedNode = TreeView2.SelectedNode.Parent.NextNode.Nodes(0)
                        End If

                    End If
                Else
                    TreeView2.SelectedNode = TreeView2.SelectedNode.NextNode
                End If
            End If

            txt2fenshu.SelectAll()
        End If

        ' Up moves to the previous editable node. Coming from after a split question it lands on
        ' that question's last sub-question, and from the first node it wraps to the last.
        If e.KeyCode = Keys.Up Then
            If TreeView2.SelectedNode.Parent Is Nothing Then
                If TreeView2.SelectedNode.Index <> 0 Then
                    If TreeView2.Nodes(TreeView2.SelectedNode.Index - 1).GetNodeCount(False) = 0 Then
                        TreeView2.SelectedNode = TreeView2.Nodes(TreeView2.SelectedNode.Index - 1)
                    Else

                        TreeView2.SelectedNode = TreeView2.Nodes(TreeView2.SelectedNode.Index - 1).Nodes(TreeView2.Nodes(TreeView2.SelectedNode.Index - 1).GetNodeCount(False) - 1)

                    End If
                Else
                    If TreeView2.Nodes(TreeView2.GetNodeCount(False) - 1).GetNodeCount(False) = 0 Then
                        TreeView2.SelectedNode = TreeView2.Nodes(TreeView2.GetNodeCount(False) - 1)
                    Else
                        TreeView2.SelectedNode = TreeView2.Nodes(TreeView2.GetNodeCount(False) - 1).Nodes(TreeView2.Nodes(TreeView2.GetNodeCount(False) - 1).GetNodeCount(False) - 1)
                    End If
                End If
            Else
                If TreeView2.SelectedNode.Index <> 0 Then
                    TreeView2.SelectedNode = TreeView2.SelectedNode.Parent.Nodes(TreeView2.SelectedNode.Index - 1)
                Else
                    If Not TreeView2.SelectedNode.Parent.Index = 0 Then
                        If TreeView2.Nodes(TreeView2.SelectedNode.Parent.Index - 1).Nodes.Count <> 0 Then
                            TreeView2.SelectedNode = TreeView2.Nodes(TreeView2.SelectedNode.Parent.Index - 1).Nodes(TreeView2.Nodes(TreeView2.SelectedNode.Parent.Index - 1).Nodes.Count - 1)
                        Else
                            TreeView2.SelectedNode = TreeView2.Nodes(TreeView2.SelectedNode.Parent.Index - 1)
                        End If
                    Else
                        If TreeView2.Nodes(TreeView2.GetNodeCount(False) - 1).GetNodeCount(False) = 0 Then
                            TreeView2.SelectedNode = TreeView2.Nodes(TreeView2.GetNodeCount(False) - 1)
                        Else
                            TreeView2.SelectedNode = TreeView2.Nodes(TreeView2.GetNodeCount(False) - 1).Nodes(TreeView2.Nodes(TreeView2.GetNodeCount(False) - 1).GetNodeCount(False) - 1)
                        End If
                    End If
                End If
            End If

            txt2fenshu.SelectAll()
        End If

        ' Down follows the same walk as the step after a save, without storing anything.
        If e.KeyCode = Keys.Down Then
            If TreeView2.SelectedNode.Parent Is Nothing Then
                If TreeView2.SelectedNode.NextNode Is Nothing Then
                    If TreeView2.Nodes(0).GetNodeCount(False) = 0 Then
                        TreeView2.SelectedNode = TreeView2.Nodes(0)
                    Else
                        TreeView2.SelectedNode = TreeView2.Nodes(0).Nodes(0)
                    End If
                Else
                    If TreeView2.SelectedNode.NextNode.GetNodeCount(False) = 0 Then
                        TreeView2.SelectedNode = TreeView2.SelectedNode.NextNode
                    Else
                        TreeView2.SelectedNode = TreeView2.SelectedNode.NextNode.Nodes(0)
                    End If
                End If
            Else
                If TreeView2.SelectedNode.NextNode Is Nothing Then
                    If TreeView2.SelectedNode.Parent.NextNode Is Nothing Then
                        If TreeView2.Nodes(0).GetNodeCount(False) = 0 Then
                            TreeView2.SelectedNode = TreeView2.Nodes(0)
                        Else
                            TreeView2.SelectedNode = TreeView2.Nodes(0).Nodes(0)
                        End If
                    Else
                        If TreeView2.SelectedNode.Parent.NextNode.GetNodeCount(False) = 0 Then
                            TreeView2.SelectedNode = TreeView2.SelectedNode.Parent.NextNode
                        Else
                            TreeView2.SelectedNode = TreeView2.SelectedNode.Parent.NextNode.Nodes(0)
                        End If

                    End If
                Else
                    TreeView2.SelectedNode = TreeView2.SelectedNode.NextNode
                End If
            End If
            txt2fenshu.SelectAll()
        End If

    End Sub

    Private Sub listbanji2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles listbanji2.SelectedIndexChanged
        Dim arr1(), arr2(), arr3() As String
        ' With no layout there are no nodes in TreeView3 to write into.
        If point(0) = "无" Then
            showmessage(3)
            Exit Sub
        End If
        If listbanji2.SelectedIndex = -1 Then
            Exit Sub
        End If
        ' Column 7 holds rates computed by cmd3refresh, or 无 if they were never computed; in that
        ' case every node shows 0%.
        If ds.Tables("kaoshiname").Rows(listexam.SelectedIndex)(7) = "无" Then

            Dim i1, i2 As Integer
            For i1 = 0 To point.Length - 1
                arr2 = Split(point(i1), ";")
                If arr2.Length = 1 Then
                    TreeView3.Nodes(i1).Text = i1 + 1 & Space(14 - Len(i1 + 1)) & "0%"
                Else
                    For i2 = 0 To arr2.Length - 1
                        TreeView3.Nodes(i1).Nodes(i2).Text = i2 + 1 & Space(14 - Len(i2 + 1)) & "0%"
                    Next

                    TreeView3.Nodes(i1).Text = i1 + 1 & Space(14 - Len(i1 + 1)) & "0%"
                End If
            Next
        Else

            ' Entries are one per class in listbanji2's order, followed by the all-class entry, so
            ' the list index selects the matching entry. A class beyond the stored entries shows
            ' 0%.
            arr1 = Split(ds.Tables("kaoshiname").Rows(listexam.SelectedIndex)(7), ",")

            If listbanji2.SelectedIndex <= arr1.Length - 1 Then
                Dim arr() As String
                arr = Split(arr1(listbanji2.SelectedIndex), ";")
                Dim i1 As Integer

                For i1 = 0 To point.Length - 1

                    If i1 <= arr.Length - 1 Then
                        arr2 = Split(arr(i1), ":")
                        arr3 = Split(point(i1), ";")
                        If arr3.Length = 1 Then
                            ' Stored rates are fractions, so 0.75 shows as 75.00%.
                            TreeView3.Nodes(i1).Text = i1 + 1 & Space(14 - Len(i1 + 1)) & Format(Val(arr2(0)), "0.00%")
                        Else
                            Dim i4 As Integer
                            For i4 = 0 To arr3.Length - 1
                                If i4 <= arr2.Length - 1 Then
                                    TreeView3.Nodes(i1).Nodes(i4).Text = i4 + 1 & Space(14 - Len(i4 + 1)) & Format(Val(arr2(i4)), "0.00%")
                                Else
                                    TreeView3.Nodes(i1).Nodes(i4).Text = i4 + 1 & Space(14 - Len(i4 + 1)) & "0%"
                                End If
                            Next i4
                            ' A split question's rate is the plain mean of its sub-rates. 80.00%
                            ' and 60.00% sum to 140; dividing by 100 and by i4, which equals the
                            ' sub-count after the loop, gives 70.00%.
                            Dim i5 As Single = 0
                            For i4 = 0 To arr3.Length - 1
                                i5 = i5 + Val(Replace(Mid(TreeView3.Nodes(i1).Nodes(i4).Text, InStrRev(TreeView3.Nodes(i1).Nodes(i4).Text, " ") + 1), "%", ""))
                            Next i4
                            TreeView3.Nodes(i1).Text = i1 + 1 & Space(14 - Len(i1 + 1)) & Format(i5 / 100 / i4, "0.00%")
                        End If
                    Else
                        arr3 = Split(point(i1), ";")
                        If arr3.Length = 1 Then
                            TreeView3.Nodes(i1).Text = i1 + 1 & Space(14 - Len(i1 + 1)) & "0%"
                        Else
                            TreeView3.Nodes(i1).Text = i1 + 1 & Space(14 - Len(i1 + 1)) & "0%"
                            Dim i4 As Integer
                            For i4 = 0 To arr3.Length - 1
                                TreeView3.Nodes(i1).Nodes(i4).Text = i4 + 1 & Space(14 - Len(i4 + 1)) & "0%"
                            Next i4

                        End If
                    End If
                Next
            Else
                Dim i2, i1 As Integer
                For i1 = 0 To point.Length - 1
                    arr2 = Split(point(i1), ";")

                    If arr2.Length = 1 Then
                        TreeView3.Nodes(i1).Text = i1 + 1 & Space(14 - Len(i1 + 1)) & "0%"
                    Else
                        For i2 = 0 To arr2.Length - 1
                            TreeView3.Nodes(i1).Nodes(i2).Text = i2 + 1 & Space(14 - Len(i2 + 1)) & "0%"
                        Next

                        TreeView3.Nodes(i1).Text = i1 + 1 & Space(14 - Len(i1 + 1)) & "0%"
                    End If
                Next i1
            End If
        End If


        ' The summary is grouped from the texts just written into TreeView3.
        showmessage(2)


    End Sub

    Private Sub cmd3refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd3refresh.Click
        If listexam.SelectedIndex = -1 Then
            Exit Sub
        End If
        Dim arr1(), arr2(), arr3(), arr4() As String
        Dim i1, i2, i3, i5 As Integer
        Dim st, st1 As String

        Dim i6 As Single
        ' The student tab's class filter is saved here because this loop re-filters dv for every
        ' class.
        Dim s As String = dv.RowFilter
        ' Count - 2 skips the trailing 所有班级 item, so exactly one entry per real class is built.
        For i1 = 0 To listbanji2.Items.Count - 2
            dv.RowFilter = "班级='" & listbanji2.Items(i1) & "'"
            For i3 = 0 To point.Length - 1
                arr2 = Split(point(i3), ";")

                If arr2.Length = 1 Then
                    i6 = 0
                    Dim i7 As Integer
                    ' Sums each student's mark for the question. Students with 无 or a too-short
                    ' entry add 0 but still count in dv.Count.
                    For i7 = 0 To dv.Count - 1
                        arr1 = Split(dv(i7)(3), ",")
                        arr4 = Split(arr1(k), ";")
                        If arr4(0) <> "无" Then
                            If i3 <= arr4.Length - 1 Then
                                arr3 = Split(arr4(i3), ":")
                                i6 = i6 + Val(arr3(0))
                            End If
                        End If
                    Next i7
                    ' Class rate = total marks / full mark / students. For example three students
                    ' scoring 4, 5 and 3 on a 5-mark question give 12 / 5 / 3 = 0.80.
                    st1 = st1 & Format(i6 / Val(Mid(TreeView1.Nodes(i3).Text, InStrRev(TreeView1.Nodes(i3).Text, " ") + 1)) / dv.Count, "0.00") & ";"
                Else
                    For i5 = 0 To arr2.Length - 1
                        i6 = 0
                        Dim i7 As Integer
                        For i7 = 0 To dv.Count - 1
                            arr1 = Split(dv(i7)(3), ",")
                            arr4 = Split(arr1(k), ";")
                            If arr4(0) <> "无" Then
                                If i3 <= arr4.Length - 1 Then
                                    arr3 = Split(arr4(i3), ":")
                                    If i5 <= arr3.Length - 1 Then
                                        i6 = i6 + Val(arr3(i5))
                                    End If
                                End If
                            End If

                        Next i7

                        ' The same rate per sub-question, with sub-rates joined by ':' and the
                        ' trailing ':' cut before the ';' is added.
                        st1 = st1 & Format(i6 / Val(Mid(TreeView1.Nodes(i3).Nodes(i5).Text, InStrRev(TreeView1.Nodes(i3).Nodes(i5).Text, " ") + 1)) / dv.Count, "0.00") & ":"
                    Next i5
                    st1 = Microsoft.VisualBasic.Left(st1, Len(st1) - 1)
                    st1 = st1 & ";"
                End If
            Next
            ' Drops this class's trailing ';' and closes its entry with ','.
            st1 = Microsoft.VisualBasic.Left(st1, Len(st1) - 1)
            st1 = st1 & ","
        Next i1
        st1 = Microsoft.VisualBasic.Left(st1, Len(st1) - 1)

        ' The all-class entry averages the class rates without weighting by class size, so rates
        ' 0.80 and 0.60 give 0.70 however many students each class has.
        arr1 = Split(st1, ",")
        For i3 = 0 To point.Length - 1
            arr2 = Split(point(i3), ";")
            If arr2.Length = 1 Then
                i6 = 0
                For i2 = 0 To arr1.Length - 1
                    arr4 = Split(arr1(i2), ";")
                    i6 = i6 + Val(arr4(i3))
                Next
                st = st & Format(i6 / arr1.Length, "0.00") & ";"
            Else
                For i5 = 0 To arr2.Length - 1
                    i6 = 0
                    For i2 = 0 To arr1.Length - 1
                        arr4 = Split(arr1(i2), ";")
                        arr3 = Split(arr4(i3), ":")
                        i6 = i6 + Val(arr3(i5))
                    Next
                    st = st & Format(i6 / arr1.Length, "0.00") & ":"
                Next i5
                st = Microsoft.VisualBasic.Left(st, Len(st) - 1)
                st = st & ";"
            End If

        Next
        st = Microsoft.VisualBasic.Left(st, Len(st) - 1)
        ' The all-class entry goes last, matching the position of 所有班级 in listbanji2.
        st1 = st1 & "," & st
        ds.Tables("kaoshiname").Rows(listexam.SelectedIndex)(7) = st1
        cmd.CommandText = "update kaoshiname set 错误率=? where 考试名称=?"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("?", st1)
        ' Column 0 is the exam name, the same value listexam shows.
        cmd.Parameters.AddWithValue("?", ds.Tables("kaoshiname").Rows(listexam.SelectedIndex)(0))
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()

        ' Restores the saved filter so the student list and dv indexes still match on the marks
        ' tab.
        dv.RowFilter = s

        showmessage(2)
        ' Redraws the rate tree from the values just stored.
        listbanji2_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub banjiload()
        Dim dr As OleDbDataReader
        ' Reads the table names of the current subject's classes; each name is also the table
        ' holding that class's students.
        cmd.CommandText = "select 表名 from list where 分科标志=" & bytefenke
        dr = cmd.ExecuteReader
        Dim k As Integer
        ' Starts empty, so a subject without classes gives an empty class list.
        Dim arr() As String = {}
        Dim i As Integer
        Do While dr.Read
            ReDim Preserve arr(k)
            arr(k) = dr(0)
            k = k + 1
        Loop
        dr.Close()
        ' Bubble sort by the number read from each name, taking Mid from character 4 and dropping
        ' the last two characters. A name of 8 characters is compared by its characters 4 to 6.
        For k = 1 To arr.Length - 1
            For i = 0 To arr.Length - 1 - k
                If Val(Mid(arr(i), 4, Len(arr(i)) - 5)) > Val(Mid(arr(i + 1), 4, Len(arr(i + 1)) - 5)) Then
                    Dim st As String
                    st = arr(i)
                    arr(i) = arr(i + 1)
                    arr(i + 1) = st
                End If
            Next
        Next
        Dim i1 As Integer
        For i1 = 0 To arr.Length - 1
            listbanji.Items.Add(arr(i1))
            listbanji2.Items.Add(arr(i1))
        Next
        ' Only listbanji2 gets the all-class item, and it must stay last because cmd3refresh stops
        ' before it and stores its entry after every class.
        listbanji2.Items.Add("所有班级")
    End Sub

    ''' <summary>
    ''' target selects what is shown: 1 is the marks tab for the current student, 2 the results
    ''' tab, and 3 shows 未设置 on both.
    ''' </summary>
    Private Sub showmessage(ByVal target As Byte)
        Dim i2 As Integer
        Select Case target
            Case 1

                Dim i5 As Byte
                Dim i6 As Byte
                Dim i7 As Byte
                Dim i8 As Byte
                Dim st1, st2, st3, st4 As String
                ' Each big question's ratio of student mark to full mark puts it into one group:
                ' exactly 1, at least 0.8, at least 0.6, or the rest. For example 4 of 5 is 0.8
                ' and falls in the 80% group.
                For i2 = 0 To TreeView1.GetNodeCount(False) - 1
                    ' Colours are reset first, so only full marks end lime and marks below 60% end
                    ' red.
                    If TreeView2.Nodes(i2).ForeColor <> Color.Black Then
                        TreeView2.Nodes(i2).ForeColor = Color.Black
                    End If
                    Dim i4 As Single
                    i4 = Val(Mid(TreeView2.Nodes(i2).Text, InStrRev(TreeView2.Nodes(i2).Text, " ") + 1)) / Val(Mid(TreeView1.Nodes(i2).Text, InStrRev(TreeView1.Nodes(i2).Text, " ") + 1))
                    If i4 = 1 Then
                        i5 = i5 + 1
                        st1 = st1 & i2 + 1.ToString & "、"
                        TreeView2.Nodes(i2).ForeColor = Color.Lime
                    ElseIf i4 >= 0.8 Then
                        i6 = i6 + 1
                        st2 = st2 & i2 + 1.ToString & "、"
                    ElseIf i4 >= 0.6 Then
                        i7 = i7 + 1
                        st3 = st3 & i2 + 1.ToString & "、"
                    Else
                        i8 = i8 + 1
                        st4 = st4 & i2 + 1.ToString & "、"
                        TreeView2.Nodes(i2).ForeColor = Color.Red
                    End If

                Next
                ' Each list of 1-based question numbers loses its trailing 、 before it is shown.
                If st1 <> "" Then st1 = Microsoft.VisualBasic.Left(st1, Len(st1) - 1)
                If st2 <> "" Then st2 = Microsoft.VisualBasic.Left(st2, Len(st2) - 1)
                If st3 <> "" Then st3 = Microsoft.VisualBasic.Left(st3, Len(st3) - 1)
                If st4 <> "" Then st4 = Microsoft.VisualBasic.Left(st4, Len(st4) - 1)
                lblshowmessage.Text = "100%:" & Space(3) & i5 & "题" & vbCrLf & st1 & vbCrLf
                lblshowmessage.Text = lblshowmessage.Text & "80%:" & Space(4) & i6 & "题" & vbCrLf & st2 & vbCrLf
                lblshowmessage.Text = lblshowmessage.Text & "60%:" & Space(4) & i7 & "题" & vbCrLf & st3 & vbCrLf
                lblshowmessage.Text = lblshowmessage.Text & "其余:" & Space(3) & i8 & "题" & vbCrLf & st4 & vbCrLf

            Case 2
                Dim i5 As Byte
                Dim i6 As Byte
                Dim i7 As Byte
                Dim i8 As Byte
                Dim st1, st2, st3, st4 As String
                For i2 = 0 To TreeView1.GetNodeCount(False) - 1
                    If TreeView3.Nodes(i2).ForeColor <> Color.Black Then
                        TreeView3.Nodes(i2).ForeColor = Color.Black
                    End If
                    Dim i4 As Single
                    ' Parses the percent text back to a fraction, so '75.00%' becomes 0.75 and
                    ' uses the same cutoffs as case 1.
                    i4 = Val(Replace(Mid(TreeView3.Nodes(i2).Text, InStrRev(TreeView3.Nodes(i2).Text, " ") + 1), "%", "")) / 100
                    If i4 = 1 Then
                        i5 = i5 + 1
                        st1 = st1 & i2 + 1.ToString & "、"
                        TreeView3.Nodes(i2).ForeColor = Color.Lime
                    ElseIf i4 >= 0.8 Then
                        i6 = i6 + 1
                        st2 = st2 & i2 + 1.ToString & "、"
                    ElseIf i4 >= 0.6 Then
                        i7 = i7 + 1
                        st3 = st3 & i2 + 1.ToString & "、"
                    Else
                        i8 = i8 + 1
                        st4 = st4 & i2 + 1.ToString & "、"
                        TreeView3.Nodes(i2).ForeColor = Color.Red
                    End If

                Next
                If st1 <> "" Then st1 = Microsoft.VisualBasic.Left(st1, Len(st1) - 1)
                If st2 <> "" Then st2 = Microsoft.VisualBasic.Left(st2, Len(st2) - 1)
                If st3 <> "" Then st3 = Microsoft.VisualBasic.Left(st3, Len(st3) - 1)
                If st4 <> "" Then st4 = Microsoft.VisualBasic.Left(st4, Len(st4) - 1)
                lbl3showmessage.Text = "100%:" & Space(3) & i5 & "题" & vbCrLf & st1 & vbCrLf
                lbl3showmessage.Text = lbl3showmessage.Text & "80%:" & Space(4) & i6 & "题" & vbCrLf & st2 & vbCrLf
                lbl3showmessage.Text = lbl3showmessage.Text & "60%:" & Space(4) & i7 & "题" & vbCrLf & st3 & vbCrLf
                lbl3showmessage.Text = lbl3showmessage.Text & "其余:" & Space(3) & i8 & "题" & vbCrLf & st4 & vbCrLf

            Case 3
                ' Used when the exam has no layout, leaving both summaries with the unset marker.
                lbl3showmessage.Text = "未设置"
                lblshowmessage.Text = "未设置"

        End Select
    End Sub

End Class
