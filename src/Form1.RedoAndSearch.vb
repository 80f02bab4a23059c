' Undoes or completes the recorded homework and exam results for the assignment selected in
' list1list, searches a class table by remark text, and moves the student list to names picked in
' other lists. Every database change goes through the shared OleDb command cmd, whose values
' shezhicanshu fills by position. Each change is then copied into the cached DataSet ds, so the
' refresh routines called afterwards see it without a reload. Per-student status columns are
' strings with one "是"/"否" character per list1list entry, so list1list.SelectedIndex picks the
' character to flip. Each flip is paired with a one-step decrement of its count column.
' comgongneng's index chooses homework (1) or exam (2) handling.
Imports System.Drawing.Drawing2D
Imports AxWMPLib
Imports System.Data.OleDb
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '按顺序为 cmd 设置参数
    Private Sub shezhicanshu(ByVal ParamArray canshu() As Object)
        ' OleDb binds parameters by position and ignores the "?" names, so callers must pass
        ' values in the order of the ? marks in cmd.CommandText; clearing first drops values left
        ' from the previous command.
        cmd.Parameters.Clear()
        For Each cs As Object In canshu
            cmd.Parameters.AddWithValue("?", cs)
        Next
    End Sub

    ''' <summary>
    ''' Undoes the record of the selected homework or exam: every "否" at that assignment's position
    ''' becomes "是" and its count drops by one, in the database and in ds.
    ''' </summary>
    Private Sub cmd2redo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2redo.Click
        Dim jieguo As MsgBoxResult, i As Integer, tempstring As String, xj() As String, Fs As Integer, xuesheng As Integer, zj() As String, J As Integer
        ' Subtracting 1 maps comgongneng index 1 to the homework case and 2 to the exam case; any
        ' other index matches no case and nothing happens.
        Select Case comgongneng.SelectedIndex - 1
            Case 0
                jieguo = MsgBox("重新记录将删除原来的关于本次作业的记录！是否继续？", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提醒")

                If jieguo = vbYes Then
                    ' Rows(i) of the class table must line up with listxuesheng.Items(i). The
                    ' database update matches by that list's name, but the cached row is picked by
                    ' position.
                    For i = 0 To listxuesheng.Items.Count - 1
                        ' Column 3 is the homework history flag string; Mid is 1-based, so
                        ' SelectedIndex + 1 is the character for the selected assignment.
                        tempstring = ds.Tables(listbanji.Text).Rows(i)(3)
                        If Mid(tempstring, list1list.SelectedIndex + 1, 1) = "否" Then
                            ' Replace with a start position returns only the text from that
                            ' position on, so Left restores the prefix; with SelectedIndex 1,
                            ' "是否否" becomes "是" + "是否" = "是是否", changing only that one character.
                            tempstring = Microsoft.VisualBasic.Left(tempstring, list1list.SelectedIndex) + Replace(tempstring, "否", "是", list1list.SelectedIndex + 1, 1)
                            cmd.CommandText = "update " & listbanji.Text & " set 作业历史未完成=?,作业历史未完成次数=? where 姓名=?"
                            ' The count in column 8 is lowered only inside this check, so a
                            ' student whose flag was already "是" keeps the count unchanged.
                            shezhicanshu(tempstring, ds.Tables(listbanji.Text).Rows(i)(8) - 1, listxuesheng.Items(i))
                            cmd.ExecuteNonQuery()
                            cmd.Parameters.Clear()

                            ds.Tables(listbanji.Text).Rows(i)(3) = tempstring
                            ds.Tables(listbanji.Text).Rows(i).Item(8) -= 1
                        End If
                        ' Column 4 holds the current-outstanding flags and is checked separately
                        ' from the history flags, so either or both may be reset for one student.
                        tempstring = ds.Tables(listbanji.Text).Rows(i)(4)
                        If Mid(tempstring, list1list.SelectedIndex + 1, 1) = "否" Then
                            tempstring = Microsoft.VisualBasic.Left(tempstring, list1list.SelectedIndex) + Replace(tempstring, "否", "是", list1list.SelectedIndex + 1, 1)
                            cmd.CommandText = "update " & listbanji.Text & " set 作业至今未完成=?,作业至今未完成次数=? where 姓名=?"
                            shezhicanshu(tempstring, ds.Tables(listbanji.Text).Rows(i)(9) - 1, listxuesheng.Items(i))
                            cmd.ExecuteNonQuery()
                            cmd.Parameters.Clear()
                            ds.Tables(listbanji.Text).Rows(i)(4) = tempstring
                            ds.Tables(listbanji.Text).Rows(i).Item(9) -= 1
                        End If
                    Next
                    kg = 1

                    listfresh()
                    listjiaozuoye.Items.Clear()
                    dancilishifresh()
                    lishisum()

                    txtshou.Text = ""
                    txtshou.Focus()
                Else
                    Exit Sub
                End If
            Case 1
                jieguo = MsgBox("重新记录将删除原来的关于本次考试的记录！是否重新记录？", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提醒")
                If jieguo = vbYes Then
                    ' The exam's knowledge-point entry in kaoshilist is set to '无' by name; in the
                    ' cache only the first row whose column 0 matches is changed.
                    cmd.CommandText = "update kaoshilist set 知识点='无' where 名称=?"
                    shezhicanshu(list1list.Text)
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                    For i = 0 To ds.Tables("kaoshilist").Rows.Count - 1
                        If ds.Tables("kaoshilist").Rows(i)(0) = list1list.Text Then
                            ds.Tables("kaoshilist").Rows(i)(2) = "无"
                            Exit For
                        End If
                    Next

                    ' Same flip-and-decrement as for homework, using columns 5/10 for exam history
                    ' and 6/11 for currently unhandled papers.
                    For xuesheng = 0 To listxuesheng.Items.Count - 1
                        tempstring = ds.Tables(listbanji.Text).Rows(xuesheng)(5)
                        If Mid(tempstring, list1list.SelectedIndex + 1, 1) = "否" Then
                            tempstring = Microsoft.VisualBasic.Left(tempstring, list1list.SelectedIndex) + Replace(tempstring, "否", "是", list1list.SelectedIndex + 1, 1)
                            cmd.CommandText = "update " & listbanji.Text & " set 试卷历史有问题=?,试卷历史有问题次数=? where 姓名=?"
                            shezhicanshu(tempstring, ds.Tables(listbanji.Text).Rows(xuesheng)(10) - 1, listxuesheng.Items(xuesheng))
                            cmd.ExecuteNonQuery()
                            cmd.Parameters.Clear()
                            ds.Tables(listbanji.Text).Rows(xuesheng)(5) = tempstring
                            ds.Tables(listbanji.Text).Rows(xuesheng).Item(10) -= 1

                        End If
                        tempstring = ds.Tables(listbanji.Text).Rows(xuesheng)(6)
                        If Mid(tempstring, list1list.SelectedIndex + 1, 1) = "否" Then
                            tempstring = Microsoft.VisualBasic.Left(tempstring, list1list.SelectedIndex) + Replace(tempstring, "否", "是", list1list.SelectedIndex + 1, 1)
                            cmd.CommandText = "update " & listbanji.Text & " set 试卷至今未处理=?,试卷至今未处理次数=? where 姓名=?"
                            shezhicanshu(tempstring, ds.Tables(listbanji.Text).Rows(xuesheng)(11) - 1, listxuesheng.Items(xuesheng))
                            cmd.ExecuteNonQuery()
                            cmd.Parameters.Clear()
                            ds.Tables(listbanji.Text).Rows(xuesheng)(6) = tempstring
                            ds.Tables(listbanji.Text).Rows(xuesheng).Item(11) -= 1
                        End If

                        ' Column 15 is a comma list with one entry per exam; each entry is "无" or
                        ' semicolon-separated numbers. For "无,3;7,无" and Fs = 1, rows 3 and 7 of
                        ' dv1 each lose one error, and the string becomes "无,无,无".
                        tempstring = ds.Tables(listbanji.Text).Rows(xuesheng)(15)
                        xj = Split(tempstring, ",")
                        Fs = list1list.SelectedIndex
                        If xj(Fs) <> "无" Then
                            zj = Split(xj(Fs), ";")
                            ' The stored numbers index dv1 only in 排序 order, so the view is sorted
                            ' that way before Val turns each number into a row position.
                            dv1.Sort = "排序"
                            For J = 0 To zj.Length - 1
                                cmd.CommandText = "update zhishilist set 错误次数=? where 知识点=?"
                                ' The new error count and the knowledge-point name both come from
                                ' the same dv1 row, the name from column 0 and the count from
                                ' column 1.
                                shezhicanshu(dv1(Val(zj(J)))(1) - 1, dv1(Val(zj(J)))(0))
                                cmd.ExecuteNonQuery()
                                cmd.Parameters.Clear()

                                dv1(Val(zj(J))).Item(1) -= 1
                            Next

                            xj(Fs) = "无" : tempstring = Join(xj, ",")
                            cmd.CommandText = "update " & listbanji.Text & " set 知识点=? where 姓名=?"
                            ' This update matches the student by the cached row's column 0, not by
                            ' listxuesheng, so it holds only if column 0 is the 姓名 value.
                            shezhicanshu(tempstring, ds.Tables(listbanji.Text).Rows(xuesheng)(0))
                            cmd.ExecuteNonQuery()
                            cmd.Parameters.Clear()
                            ds.Tables(listbanji.Text).Rows(xuesheng)(15) = tempstring
                            ' The view goes back to 大写 order only inside this branch; when the
                            ' entry is already "无" the sort was never changed.
                            dv1.Sort = "大写"
                        End If
                    Next

                    listfresh()
                    zhishifresh()
                    zhishitongji()
                    dancilishifresh()
                    lishisum()

                    txtshou.Text = ""
                    txtshou.Focus()
                Else
                    Exit Sub
                End If


        End Select
    End Sub

    ''' <summary>
    ''' Marks every student's current-outstanding flag for the selected assignment as "是" and lowers
    ''' its count; the history columns (3 and 5) and the knowledge-point data are left as they are.
    ''' </summary>
    Private Sub cmd2allwancheng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2allwancheng.Click
        Dim jieguo As MsgBoxResult, i As Integer, tempstring As String
        Select Case comgongneng.SelectedIndex - 1
            Case 0
                jieguo = MsgBox("作业问题是否全部完成，请慎重确认？", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提醒")

                If jieguo = vbYes Then
                    For i = 0 To listxuesheng.Items.Count - 1
                        ' Column 4 and count column 9 are the current homework flags, reset the
                        ' same way as in cmd2redo_Click.
                        tempstring = ds.Tables(listbanji.Text).Rows(i)(4)
                        If Mid(tempstring, list1list.SelectedIndex + 1, 1) = "否" Then
                            tempstring = Microsoft.VisualBasic.Left(tempstring, list1list.SelectedIndex) + Replace(tempstring, "否", "是", list1list.SelectedIndex + 1, 1)
                            cmd.CommandText = "update " & listbanji.Text & " set 作业至今未完成=?,作业至今未完成次数=? where 姓名=?"
                            shezhicanshu(tempstring, ds.Tables(listbanji.Text).Rows(i)(9) - 1, listxuesheng.Items(i))
                            cmd.ExecuteNonQuery()
                            cmd.Parameters.Clear()
                            ds.Tables(listbanji.Text).Rows(i)(4) = tempstring
                            ds.Tables(listbanji.Text).Rows(i).Item(9) -= 1
                        End If
                    Next
                    listfresh()
                    lishisum()
                    dancilishifresh()
                    txtshou.Text = ""
                    txtshou.Focus()
                Else
                    Exit Sub
                End If
            Case 1
                    jieguo = MsgBox("试卷问题是否全部完成，请慎重确认？", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提醒")

                    If jieguo = vbYes Then

                        For i = 0 To listxuesheng.Items.Count - 1
                            ' For exams only column 6 and count column 11 change; a student
                            ' already at "是" is skipped, so the count is not lowered twice.
                            tempstring = ds.Tables(listbanji.Text).Rows(i)(6)
                            If Mid(tempstring, list1list.SelectedIndex + 1, 1) = "否" Then
                                tempstring = Microsoft.VisualBasic.Left(tempstring, list1list.SelectedIndex) + Replace(tempstring, "否", "是", list1list.SelectedIndex + 1, 1)
                                cmd.CommandText = "update " & listbanji.Text & " set 试卷至今未处理=?,试卷至今未处理次数=? where 姓名=?"
                                shezhicanshu(tempstring, ds.Tables(listbanji.Text).Rows(i)(11) - 1, listxuesheng.Items(i))
                                cmd.ExecuteNonQuery()
                                cmd.Parameters.Clear()
                                ds.Tables(listbanji.Text).Rows(i)(6) = tempstring
                                ds.Tables(listbanji.Text).Rows(i).Item(11) -= 1
                            End If
                        Next

                        listfresh()
                        lishisum()
                        dancilishifresh()
                        zhishifresh()
                        zhishitongji()
                        txtshou.Text = ""
                        txtshou.Focus()
                    Else
                        Exit Sub
                    End If

        End Select

    End Sub

    ''' <summary>
    ''' Lists the names of enrolled students in the selected class whose 备注 contains the typed text.
    ''' </summary>
    Private Sub cmd2beizhuchaxun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2beizhuchaxun.Click
        Dim dr As OleDbDataReader
        ' A class must be selected because listbanji.Text is used as the table name; an empty
        ' search text would match every row, so the search is skipped.
        If txt2beizhu.Text <> "" And listbanji.SelectedIndex <> -1 Then
            list2beizhu.Items.Clear()
            cmd.CommandText = "select * from " & listbanji.Text & " where 备注 like ? and 在校='是'"
            ' The % wildcards are added to the parameter value, not the SQL, so the typed text is
            ' passed as data and matched anywhere in the field.
            shezhicanshu("%" & txt2beizhu.Text & "%")
            dr = cmd.ExecuteReader()
            While dr.Read
                ' Column 0 is the value later matched against listxuesheng items, so picking a
                ' result can select that student.
                list2beizhu.Items.Add(dr(0))
            End While
            Label8.Text = "记录共有" & list2beizhu.Items.Count & "人"
            dr.Close()
            ' Parameters are cleared only after the reader is closed, leaving cmd ready for the
            ' next caller.
            cmd.Parameters.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Same search as cmd2beizhuchaxun_Click, but on 随机备注, with results in lstsuijichaxun and the
    ''' count in Label16.
    ''' </summary>
    Private Sub cmdsuijichaxun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsuijichaxun.Click
        Dim dr As OleDbDataReader
        If txt2suijichaxun.Text <> "" And listbanji.SelectedIndex <> -1 Then
            lstsuijichaxun.Items.Clear()
            cmd.CommandText = "select * from " & listbanji.Text & " where 随机备注 like ? and 在校='是'"
            shezhicanshu("%" & txt2suijichaxun.Text & "%")
            dr = cmd.ExecuteReader()
            While dr.Read
                lstsuijichaxun.Items.Add(dr(0))
            End While
            Label16.Text = "记录共有" & lstsuijichaxun.Items.Count & "人"
            dr.Close()
            cmd.Parameters.Clear()
        End If


    End Sub

    ''' <summary>
    ''' In homework mode, while cmdjiaozuoye is still enabled, leaving the current tab is cancelled
    ''' until the missing-homework list has been recorded; with no assignments listed, tab changes
    ''' are always allowed.
    ''' </summary>
    Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TabControl1.Selecting
        If list1list.Items.Count = 0 Then Exit Sub
        If comgongneng.SelectedIndex = 1 And cmdjiaozuoye.Enabled = True Then
            MsgBox("请点击按钮《显示未交作业名单并记入档案》来完成档案记录", MsgBoxStyle.Information, "提示")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Selects and scrolls to the student picked in listnozuoye; entry n of the list is matched
    ''' against nolist(n + 1), so nolist is read one position ahead of the list index.
    ''' </summary>
    Private Sub listnozuoye_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listnozuoye.SelectedIndexChanged
        Dim i As Integer
        If listnozuoye.SelectedIndex = -1 Then Exit Sub
        For i = 0 To listxuesheng.Items.Count - 1
            If listxuesheng.Items(i) = nolist(listnozuoye.SelectedIndex + 1) Then
                listxuesheng.SelectedIndex = i
                listxuesheng.TopIndex = i
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Each of these handlers finds the first listxuesheng item equal to the picked text, selects
    ''' it and scrolls it to the top; if no item matches, the selection is left unchanged.
    ''' </summary>
    Private Sub list2danci_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles list2danci.SelectedIndexChanged
        Dim i As Integer
        If list2danci.SelectedIndex = -1 Then Exit Sub
        For i = 0 To listxuesheng.Items.Count - 1
            If listxuesheng.Items(i) = list2danci.Text Then
                listxuesheng.SelectedIndex = i
                listxuesheng.TopIndex = i
                Exit For
            End If
        Next
    End Sub

    Private Sub listdancino_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listdancino.SelectedIndexChanged
        Dim i As Integer
        If listdancino.SelectedIndex = -1 Then Exit Sub
        For i = 0 To listxuesheng.Items.Count - 1
            If listxuesheng.Items(i) = listdancino.Text Then
                listxuesheng.SelectedIndex = i
                listxuesheng.TopIndex = i
                Exit For
            End If
        Next
    End Sub

    Private Sub listdanciyes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listdanciyes.SelectedIndexChanged
        Dim i As Integer
        If listdanciyes.SelectedIndex = -1 Then Exit Sub
        For i = 0 To listxuesheng.Items.Count - 1
            If listxuesheng.Items(i) = listdanciyes.Text Then
                listxuesheng.SelectedIndex = i
                listxuesheng.TopIndex = i
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Finds the picked text in listlishi; if no item matches, the loop ends with i equal to Count
    ''' and the last item is selected instead.
    ''' </summary>
    Private Sub listweichuli_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listweichuli.SelectedIndexChanged
        Dim i As Integer
        If listweichuli.SelectedIndex = -1 Then Exit Sub
        For i = 0 To listlishi.Items.Count - 1
            If listlishi.Items(i) = listweichuli.Text Then
                listlishi.SelectedIndex = i
                Exit For
            End If
        Next
        ' When listlishi is empty, Count - 1 is -1, which clears the selection rather than
        ' failing.
        If i = listlishi.Items.Count Then listlishi.SelectedIndex = listlishi.Items.Count - 1
        ' zhishifresh runs after the listlishi selection is set, whether or not a match was found.
        zhishifresh()
    End Sub
    Private Sub list2beizhu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles list2beizhu.SelectedIndexChanged
        Dim i As Integer
        If list2beizhu.SelectedIndex = -1 Then Exit Sub
        For i = 0 To listxuesheng.Items.Count - 1
            If listxuesheng.Items(i) = list2beizhu.Text Then
                listxuesheng.SelectedIndex = i
                listxuesheng.TopIndex = i
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Remembers in controlflag which of four controls opened the menu, so menu commands can act on
    ''' it; any other source control leaves controlflag as it was.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Dim ControlName As Object '用于存放控件的Name属性
        ' sender is taken as the menu strip and read late-bound, so SourceControl must be set when
        ' the menu opens.
        ControlName = sender.SourceControl.Name
        '选择控件
        If ControlName = "RichTextBox2" Then
            controlflag = "RichTextBox2"
        ElseIf ControlName = "txt1list" Then
            controlflag = "txt1list"
        ElseIf ControlName = "RichTextBox1" Then
            controlflag = "RichTextBox1"
        ElseIf ControlName = "txt2suijichaxun" Then
            controlflag = "txt2suijichaxun"
        End If
    End Sub
    ''' <summary>
    ''' Keeps list2kaoshifenshu scrolled and selected in step with list2kaoshichengji, index for
    ''' index, so both lists need the same item order.
    ''' </summary>
    Private Sub list2kaoshichengji_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles list2kaoshichengji.SelectedIndexChanged
        Dim index As Object
        ' The scroll position is copied even when nothing is selected; the selection is copied
        ' only when something is selected.
        list2kaoshifenshu.TopIndex = list2kaoshichengji.TopIndex
        If list2kaoshichengji.SelectedIndex <> -1 Then
            list2kaoshifenshu.ClearSelected()
            ' Setting several indices needs list2kaoshifenshu to allow multiple selection and to
            ' have at least as many items as list2kaoshichengji.
            For Each index In list2kaoshichengji.SelectedIndices
                list2kaoshifenshu.SetSelected(index, True)
            Next
        End If
    End Sub


    Private Sub lstlishcount_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstlishcount.SelectedIndexChanged
        Dim i As Integer
        If lstlishcount.SelectedIndex = -1 Then Exit Sub
        For i = 0 To listxuesheng.Items.Count - 1
            ' listlishisum is read with the zero-based selected index, unlike nolist, which is
            ' read one position ahead.
            If listxuesheng.Items(i) = listlishisum(lstlishcount.SelectedIndex) Then
                listxuesheng.SelectedIndex = i
                listxuesheng.TopIndex = i
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Picking a random-remark search result selects that student in listxuesheng, matching by the
    ''' displayed name.
    ''' </summary>
    Private Sub lstsuijichaxun_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstsuijichaxun.SelectedIndexChanged
        Dim i As Integer
        If lstsuijichaxun.SelectedIndex = -1 Then Exit Sub
        For i = 0 To listxuesheng.Items.Count - 1
            If listxuesheng.Items(i) = lstsuijichaxun.Text Then
                listxuesheng.SelectedIndex = i
                listxuesheng.TopIndex = i
                Exit For
            End If
        Next
    End Sub

End Class
