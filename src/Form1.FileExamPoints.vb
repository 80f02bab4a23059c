' Files or clears the knowledge-point results of the exam selected in list1list, writing each
' change to the database through the shared OleDb command cmd and copying the same change into the
' DataSet ds. Student rows in each class table hold data by exam position, found with
' list1list.SelectedIndex. Columns 5 and 6 hold one character per exam, with matching counters in
' columns 10 and 11. Column 15 holds one comma-separated entry per exam: either 无 or a semicolon
' list of knowledge-point codes. Updated counts are computed from the values in ds, so ds and the
' database must stay in step. The form's refresh routines then rebuild the lists and statistics.
Imports System.Windows.Forms
Imports System.Data.OleDb
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Follows one of three paths: record with no points checked (reset the exam to 无), record with
    ''' points checked (save the new code list and undo student marks for codes that were dropped),
    ''' or, after a confirmation, clear the exam for every class.
    ''' </summary>
    Private Sub cmd1rudang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1rudang.Click
        Dim a As String, b As String, i As Integer, xj() As String, zj() As String, oldzj() As String, st As String, Fs As Integer
        Dim xuesheng As Integer, gg As String
        ' With no exam selected the click does nothing and shows no message.
        If list1list.SelectedIndex <> -1 Then

            a = ""
            If opt1yes.Checked = True Then
                ' With "record" chosen but no knowledge point checked, the exam's point list
                ' becomes 无 and every student's record for this exam is rolled back, just as the
                ' clear path does.
                If chk1zhishilist.CheckedItems.Count = 0 Then
                    ' The subject flag bytefenke is concatenated into the SQL. OleDb binds "?"
                    ' markers by position, so the order of the AddWithValue calls must match the
                    ' order of the markers; the names given are not used for matching.
                    cmd.CommandText = "update kaoshilist set 知识点='无' where 名称=? and 分科标志=" & bytefenke
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("名称", list1list.Text)
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()

                    ' Finds the exam's row in ds by name in column 0 and mirrors the 知识点 value
                    ' into column 2.
                    For i = 0 To ds.Tables("kaoshilist").Rows.Count - 1
                        If ds.Tables("kaoshilist").Rows.Item(i).Item(0) = list1list.Text Then
                            ds.Tables("kaoshilist").Rows.Item(i).Item(2) = "无"
                            Exit For
                        End If
                    Next

                    ' Each item in listbanji is both a table name in ds and a table name in the
                    ' database, one per class.
                    For i = 0 To listbanji.Items.Count - 1
                        For xuesheng = 0 To ds.Tables.Item(listbanji.Items(i)).Rows.Count - 1
                            b = ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(5)
                            ' Position SelectedIndex+1 in column 5 is this exam's flag. Replace
                            ' with a Start argument returns only the text from Start onward, so
                            ' the untouched prefix is prepended. Example: b="否否是", SelectedIndex=1
                            ' gives "否" & "是是" = "否是是".
                            If Mid(b, list1list.SelectedIndex + 1, 1) = "否" Then
                                b = Strings.Left(b, list1list.SelectedIndex) & Replace(b, "否", "是", list1list.SelectedIndex + 1, 1)
                                ' The new count is the ds value minus 1, written as a literal.
                                ' This is why ds is decremented right after the update: the next
                                ' change reads from it.
                                cmd.CommandText = "update " & listbanji.Items(i) & " set 试卷历史有问题=?,试卷历史有问题次数=" & ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(10) - 1 & " where 姓名=?"
                                cmd.Parameters.Clear()
                                cmd.Parameters.AddWithValue("试卷历史有问题", b)
                                cmd.Parameters.AddWithValue("姓名", ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(0))
                                cmd.ExecuteNonQuery()
                                cmd.Parameters.Clear()
                                ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(5) = b
                                ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(10) -= 1
                            End If
                            ' Same rollback for the column 6 flag string and its counter in column
                            ' 11.
                            b = ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(6)
                            If Mid(b, list1list.SelectedIndex + 1, 1) = "否" Then
                                b = Strings.Left(b, list1list.SelectedIndex) & Replace(b, "否", "是", list1list.SelectedIndex + 1, 1)
                                cmd.CommandText = "update " & listbanji.Items(i) & " set 试卷至今未处理=?,试卷至今未处理次数=" & ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(11) - 1 & " where 姓名=?"
                                cmd.Parameters.Clear()
                                cmd.Parameters.AddWithValue("试卷至今未处理", b)
                                cmd.Parameters.AddWithValue("姓名", ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(0))
                                cmd.ExecuteNonQuery()
                                cmd.Parameters.Clear()
                                ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(6) = b
                                ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(11) -= 1
                            End If
                            ' Column 15 is split on commas, and the entry at the exam's position
                            ' lists the point codes this student was marked with for this exam.
                            st = ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(15)
                            xj = Split(st, ",")
                            Fs = list1list.SelectedIndex
                            If xj(Fs) <> "无" Then
                                zj = Split(xj(Fs), ";")
                                ' Each code is used as a row position in dv1 while it is sorted by
                                ' 排序. The sort must be set before indexing, and it is reset to 大写
                                ' after the student is processed.
                                dv1.Sort = "排序"
                                For J = 0 To zj.Length - 1
                                    ' Lowers the error count (view column 1) of each point the
                                    ' student had for this exam. The point name in column 0 is the
                                    ' key in zhishilist.
                                    cmd.CommandText = "update zhishilist set 错误次数=" & dv1(Val(zj(J))).Item(1) - 1 & " where 知识点=? and 分科标志=" & bytefenke
                                    cmd.Parameters.Clear()
                                    cmd.Parameters.AddWithValue("知识点", dv1(Val(zj(J))).Item(0))
                                    cmd.ExecuteNonQuery()
                                    cmd.Parameters.Clear()
                                    dv1(Val(zj(J))).Item(1) = dv1(Val(zj(J))).Item(1) - 1
                                Next
                                ' Marks the entry as 无 and rejoins the list with commas so that
                                ' other exams' entries keep their positions.
                                xj(Fs) = "无" : st = Join(xj, ",")
                                cmd.CommandText = "update " & listbanji.Items(i) & " set 知识点=? where 姓名=?"
                                cmd.Parameters.Clear()
                                cmd.Parameters.AddWithValue("知识点", st)
                                cmd.Parameters.AddWithValue("姓名", ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(0))
                                cmd.ExecuteNonQuery()
                                cmd.Parameters.Clear()
                                ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(15) = st
                                dv1.Sort = "大写"
                            End If
                        Next
                    Next

                    ' Rebuilds the exam list, the knowledge-point views, the statistics and the
                    ' history displays from the updated data, then clears txtshou.
                    listfresh()
                    zhishifresh()
                    zhishitongji()
                    dancilishifresh()
                    lishisum()
                    txtshou.Text = ""
                Else
                    ' Collects the code in column 3 of every zhishilist row whose name in column 0
                    ' matches a checked item, each followed by a comma.
                    For Each iteam In chk1zhishilist.CheckedItems
                        For i = 0 To ds.Tables("zhishilist").Rows.Count - 1
                            If ds.Tables("zhishilist").Rows.Item(i).Item(0) = iteam.ToString Then
                                b = b & ds.Tables("zhishilist").Rows.Item(i).Item(3) & ","
                            End If
                        Next
                    Next
                    ' Drops the trailing comma, so "4,9," becomes "4,9".
                    b = Strings.Left(b, Len(b) - 1)
                    cmd.CommandText = "update kaoshilist set 知识点=? where 名称=? and 分科标志=" & bytefenke
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("知识点", b)
                    cmd.Parameters.AddWithValue("名称", list1list.Text)
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                    For i = 0 To ds.Tables("kaoshilist").Rows.Count - 1
                        If ds.Tables("kaoshilist").Rows.Item(i).Item(0) = list1list.Text Then
                            ds.Tables("kaoshilist").Rows.Item(i).Item(2) = b
                            Exit For
                        End If
                    Next
                    ' zj now holds the newly saved codes. The loop below compares them with
                    ' oldrecord.
                    zj = Split(b, ",")
                    ' When the inner loop finds no match, it runs to completion and leaves i equal
                    ' to zj.Length. Such oldrecord codes, the ones no longer selected, are
                    ' collected into a, comma-separated.
                    For J = 0 To oldrecord.Length - 1
                        For i = 0 To zj.Length - 1
                            If zj(i) = oldrecord(J) Then
                                Exit For
                            End If
                        Next
                        If i = zj.Length Then
                            a = a & oldrecord(J) & ","
                        End If
                    Next
                    ' Only dropped codes affect students. Newly added codes change only the exam's
                    ' point list.
                    If a <> "" Then
                        a = Strings.Left(a, Len(a) - 1)

                        For Z = 0 To listbanji.Items.Count - 1
                            For xuesheng = 0 To ds.Tables.Item(listbanji.Items(Z)).Rows.Count - 1
                                st = ds.Tables.Item(listbanji.Items(Z)).Rows.Item(xuesheng).Item(15)
                                xj = Split(st, ",")
                                Fs = list1list.SelectedIndex
                                ' Students whose entry for this exam is 无 have no marks to undo.
                                If xj(Fs) <> "无" Then
                                    zj = Split(xj(Fs), ";")
                                    dv1.Sort = "排序"
                                    ' For each dropped code, the student's own codes are searched.
                                    ' A match lowers that point's error count and removes the code
                                    ' from the student's entry.
                                    oldzj = Split(a, ",")
                                    For zb = 0 To oldzj.Length - 1
                                        For J = 0 To zj.Length - 1
                                            If zj(J) = oldzj(zb) Then
                                                cmd.CommandText = "update zhishilist set 错误次数=" & dv1(Val(zj(J))).Item(1) - 1 & " where 知识点=? and 分科标志=" & bytefenke
                                                cmd.Parameters.Clear()
                                                cmd.Parameters.AddWithValue("知识点", dv1(Val(zj(J))).Item(0))
                                                cmd.ExecuteNonQuery()
                                                cmd.Parameters.Clear()
                                                dv1(Val(zj(J))).Item(1) = dv1(Val(zj(J))).Item(1) - 1
                                                gg = Replace(xj(Fs) & ";", zj(J), "", 1, -1)
                                                ' Wraps the entry in semicolons and removes
                                                ' ";code;". For the first or last element it is
                                                ' replaced with "", otherwise with ";" so the
                                                ' neighbours stay separated. Example with "3;7;9":
                                                ' removing 7 gives ";3;9;", removing 3 gives "7;9;",
                                                ' removing 9 gives ";3;7".
                                                If J = 0 Or J = zj.Length - 1 Then
                                                    gg = Replace(";" & xj(Fs) & ";", ";" & zj(J) & ";", "", 1, -1)
                                                Else
                                                    gg = Replace(";" & xj(Fs) & ";", ";" & zj(J) & ";", ";", 1, -1)
                                                End If
                                                ' Trims the leftover leading or trailing semicolon,
                                                ' so the examples end up as "3;9", "7;9" and "3;7".
                                                If Strings.Left(gg, 1) = ";" Then
                                                    gg = Strings.Right(gg, Len(gg) - 1)
                                                End If
                                                If Strings.Right(gg, 1) = ";" Then
                                                    gg = Strings.Left(gg, Len(gg) - 1)
                                                End If
                                                ' If the student's last code for this exam was
                                                ' removed, the entry becomes 无 and the column 5 and
                                                ' 6 flags and counters are rolled back, exactly as
                                                ' in a full reset.
                                                If gg = "" Then
                                                    xj(Fs) = "无" : st = Join(xj, ",")
                                                    cmd.CommandText = "update " & listbanji.Items(Z) & " set 知识点=? where 姓名=?"
                                                    cmd.Parameters.Clear()
                                                    cmd.Parameters.AddWithValue("知识点", st)
                                                    cmd.Parameters.AddWithValue("姓名", ds.Tables.Item(listbanji.Items(Z)).Rows.Item(xuesheng).Item(0))
                                                    cmd.ExecuteNonQuery()
                                                    cmd.Parameters.Clear()
                                                    ds.Tables.Item(listbanji.Items(Z)).Rows.Item(xuesheng).Item(15) = st
                                                    b = ds.Tables.Item(listbanji.Items(Z)).Rows.Item(xuesheng).Item(5)
                                                    If Mid(b, list1list.SelectedIndex + 1, 1) = "否" Then
                                                        b = Strings.Left(b, list1list.SelectedIndex) & Replace(b, "否", "是", list1list.SelectedIndex + 1, 1)
                                                        cmd.CommandText = "update " & listbanji.Items(Z) & " set 试卷历史有问题=?,试卷历史有问题次数=" & ds.Tables.Item(listbanji.Items(Z)).Rows.Item(xuesheng).Item(10) - 1 & " where 姓名=?"
                                                        cmd.Parameters.Clear()
                                                        cmd.Parameters.AddWithValue("试卷历史有问题", b)
                                                        cmd.Parameters.AddWithValue("姓名", ds.Tables.Item(listbanji.Items(Z)).Rows.Item(xuesheng).Item(0))
                                                        cmd.ExecuteNonQuery()
                                                        cmd.Parameters.Clear()
                                                        ds.Tables.Item(listbanji.Items(Z)).Rows.Item(xuesheng).Item(5) = b
                                                        ds.Tables.Item(listbanji.Items(Z)).Rows.Item(xuesheng).Item(10) -= 1
                                                    End If
                                                    b = ds.Tables.Item(listbanji.Items(Z)).Rows.Item(xuesheng).Item(6)
                                                    If Mid(b, list1list.SelectedIndex + 1, 1) = "否" Then
                                                        b = Strings.Left(b, list1list.SelectedIndex) & Replace(b, "否", "是", list1list.SelectedIndex + 1, 1)
                                                        cmd.CommandText = "update " & listbanji.Items(Z) & " set 试卷至今未处理=?,试卷至今未处理次数=" & ds.Tables.Item(listbanji.Items(Z)).Rows.Item(xuesheng).Item(11) - 1 & " where 姓名=?"
                                                        cmd.Parameters.Clear()
                                                        cmd.Parameters.AddWithValue("试卷至今未处理", b)
                                                        cmd.Parameters.AddWithValue("姓名", ds.Tables.Item(listbanji.Items(Z)).Rows.Item(xuesheng).Item(0))
                                                        cmd.ExecuteNonQuery()
                                                        cmd.Parameters.Clear()
                                                        ds.Tables.Item(listbanji.Items(Z)).Rows.Item(xuesheng).Item(6) = b
                                                        ds.Tables.Item(listbanji.Items(Z)).Rows.Item(xuesheng).Item(11) -= 1
                                                    End If
                                                Else
                                                    ' Otherwise the shortened semicolon list is stored
                                                    ' in place of the old entry, and the comma positions
                                                    ' of the other exams are kept.
                                                    xj(Fs) = gg : st = Join(xj, ",")
                                                    cmd.CommandText = "update " & listbanji.Items(Z) & " set 知识点=? where 姓名=?"
                                                    cmd.Parameters.Clear()
                                                    cmd.Parameters.AddWithValue("知识点", st)
                                                    cmd.Parameters.AddWithValue("姓名", ds.Tables.Item(listbanji.Items(Z)).Rows.Item(xuesheng).Item(0))
                                                    cmd.ExecuteNonQuery()
                                                    cmd.Parameters.Clear()
                                                    ds.Tables.Item(listbanji.Items(Z)).Rows.Item(xuesheng).Item(15) = st
                                                End If
                                                ' Stops after the first match, so each dropped code
                                                ' is removed at most once per student.
                                                Exit For
                                            End If
                                        Next
                                    Next
                                    ' Restores the 大写 sort only for students whose entry was not
                                    ' 无, because the 排序 sort was only set for them.
                                    dv1.Sort = "大写"
                                End If
                            Next
                        Next
                    End If
                End If

            Else
                ' Clearing asks for confirmation first. Answering No leaves the sub before the
                ' success message and the refresh.
                If MsgBox("选择不记入档案，将会清空★所有班级★关于该次考试的所有记录，请谨慎操作！", vbYesNo + vbCritical + vbQuestion, "警告") = vbYes Then
                    cmd.CommandText = "update kaoshilist set 知识点='无' where 名称=? and 分科标志=" & bytefenke
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("名称", list1list.Text)
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()

                    ' Finds the ds row by list position, not by name, so it relies on the
                    ' kaoshilist rows in ds being in the same order as list1list.
                    ds.Tables.Item("kaoshilist").Rows.Item(list1list.SelectedIndex).Item(2) = "无"
                    ' Same per-student rollback as the record path with no points checked: flags,
                    ' counters, error counts and the column 15 entry.
                    For i = 0 To listbanji.Items.Count - 1
                        For xuesheng = 0 To ds.Tables.Item(listbanji.Items(i)).Rows.Count - 1
                            b = ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(5)
                            If Mid(b, list1list.SelectedIndex + 1, 1) = "否" Then
                                b = Strings.Left(b, list1list.SelectedIndex) & Replace(b, "否", "是", list1list.SelectedIndex + 1, 1)
                                cmd.CommandText = "update " & listbanji.Items(i) & " set 试卷历史有问题=?,试卷历史有问题次数=" & ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(10) - 1 & " where 姓名=?"
                                cmd.Parameters.Clear()
                                cmd.Parameters.AddWithValue("试卷历史有问题", b)
                                cmd.Parameters.AddWithValue("姓名", ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(0))
                                cmd.ExecuteNonQuery()
                                cmd.Parameters.Clear()
                                ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(5) = b
                                ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(10) -= 1
                            End If
                            b = ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(6)
                            If Mid(b, list1list.SelectedIndex + 1, 1) = "否" Then
                                b = Strings.Left(b, list1list.SelectedIndex) & Replace(b, "否", "是", list1list.SelectedIndex + 1, 1)
                                cmd.CommandText = "update " & listbanji.Items(i) & " set 试卷至今未处理=?,试卷至今未处理次数=" & ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(11) - 1 & " where 姓名=?"
                                cmd.Parameters.Clear()
                                cmd.Parameters.AddWithValue("试卷至今未处理", b)
                                cmd.Parameters.AddWithValue("姓名", ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(0))
                                cmd.ExecuteNonQuery()
                                cmd.Parameters.Clear()
                                ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(6) = b
                                ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(11) -= 1
                            End If
                            st = ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(15)
                            xj = Split(st, ",")
                            Fs = list1list.SelectedIndex
                            If xj(Fs) <> "无" Then
                                zj = Split(xj(Fs), ";")
                                dv1.Sort = "排序"
                                For J = 0 To zj.Length - 1
                                    cmd.CommandText = "update zhishilist set 错误次数=" & dv1(Val(zj(J))).Item(1) - 1 & " where 知识点=? and 分科标志=" & bytefenke
                                    cmd.Parameters.Clear()
                                    cmd.Parameters.AddWithValue("知识点", dv1(Val(zj(J))).Item(0))
                                    cmd.ExecuteNonQuery()
                                    cmd.Parameters.Clear()
                                    dv1(Val(zj(J))).Item(1) = dv1(Val(zj(J))).Item(1) - 1
                                Next
                                xj(Fs) = "无" : st = Join(xj, ",")
                                cmd.CommandText = "update " & listbanji.Items(i) & " set 知识点=? where 姓名=?"
                                cmd.Parameters.Clear()
                                cmd.Parameters.AddWithValue("知识点", st)
                                cmd.Parameters.AddWithValue("姓名", ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(0))
                                cmd.ExecuteNonQuery()
                                cmd.Parameters.Clear()
                                ds.Tables.Item(listbanji.Items(i)).Rows.Item(xuesheng).Item(15) = st
                                dv1.Sort = "大写"
                            End If
                        Next
                    Next

                    ' Unchecks every knowledge point so the checklist matches the exam's cleared
                    ' list.
                    For J = 0 To chk1zhishilist.Items.Count - 1
                        chk1zhishilist.SetItemChecked(J, False)
                    Next

                    listfresh()
                    zhishifresh()
                    zhishitongji()
                    dancilishifresh()
                    lishisum()
                    txtshou.Text = ""
                Else
                    Exit Sub
                End If
            End If

            ' Shown after either record path and after a confirmed clear.
            MsgBox("成绩记入档案！", vbInformation, "成功")
            ' Runs the selection handler again so the form reloads the selected exam's state from
            ' the updated ds.
            list1list_SelectedIndexChanged(sender, e)
            ' The knowledge-point view is refreshed again only when function index 2 is selected
            ' in comgongneng.
            If comgongneng.SelectedIndex = 2 Then
                zhishifresh()
            End If
        End If
    End Sub

End Class
