Imports System.Drawing.Drawing2D
Imports AxWMPLib
Imports System.Data.OleDb
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '按顺序为 cmd 设置参数
    Private Sub shezhicanshu(ByVal ParamArray canshu() As Object)
        ' OleDb binds "?" parameters by position, not by name. Clearing first stops parameters
        ' from an earlier command from shifting the new ones.
        cmd.Parameters.Clear()
        ' Values are bound in the order given, which must match the order of the ? marks in
        ' CommandText.
        For Each cs As Object In canshu
            cmd.Parameters.AddWithValue("?", cs)
        Next
    End Sub

    Private Sub cmd2redo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2redo.Click
        Dim a As MsgBoxResult, A1 As Integer, A2 As String, A3() As String, A4 As Integer, A5 As Integer, A6 As Integer, A7 As String, A8 As String, A9() As String, B1 As Integer, B2 As Integer, B3 As Integer, B4 As Integer, _
            C1 As DataRow, C2 As Integer, C3 As Integer, C4 As Integer, C5 As Integer, C6 As Integer, C7 As DataRowView
        ' Mode index 1 is homework and 2 is exam. Any other mode matches no case and does nothing.
        Select Case comgongneng.SelectedIndex - 1
            Case 0
                a = MsgBox("重新记录将删除原来的关于本次作业的记录！是否继续？", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提醒")

                If a = vbYes Then
                    ' Rows(A1) of the class table must line up with listxuesheng.Items(A1). The
                    ' database update matches by that list's name, but the cached row is picked by
                    ' position.
                    For A1 = 0 To listxuesheng.Items.Count - 1
                        A2 = ds.Tables(listbanji.Text).Rows(A1)(3)
                        If Mid(A2, list1list.SelectedIndex + 1, 1) = "否" Then
                            ' Rebuilds the flag string with one position flipped. Replace with a
                            ' start argument returns only the text from that start on, so the Left
                            ' part is put back in front. For "是否否" and SelectedIndex 1: "是" + "是否"
                            ' gives "是是否".
                            A2 = Microsoft.VisualBasic.Left(A2, list1list.SelectedIndex) + Replace(A2, "否", "是", list1list.SelectedIndex + 1, 1)
                            cmd.CommandText = "update " & listbanji.Text & " set 作业历史未完成=?,作业历史未完成次数=? where 姓名=?"
                            ' Parameters are positional and must follow the order of the ? marks:
                            ' flag string, count, name. The count is the cached value minus one,
                            ' so the cached row must already hold the database count.
                            shezhicanshu(A2, ds.Tables(listbanji.Text).Rows(A1)(8) - 1, listxuesheng.Items(A1))
                            cmd.ExecuteNonQuery()
                            cmd.Parameters.Clear()

                            ' The cached row gets the same change as the database, so later reads
                            ' of ds need no reload.
                            ds.Tables(listbanji.Text).Rows(A1)(3) = A2
                            With ds.Tables(listbanji.Text).Rows(A1)
                                C2 = 8
                                .Item(C2) = .Item(C2) - 1
                            End With
                        End If
                        ' Redoing homework clears both the history flag and the still-open flag.
                        ' "All done" below clears only the still-open one, so history is kept
                        ' there.
                        A2 = ds.Tables(listbanji.Text).Rows(A1)(4)
                        If Mid(A2, list1list.SelectedIndex + 1, 1) = "否" Then
                            A2 = Microsoft.VisualBasic.Left(A2, list1list.SelectedIndex) + Replace(A2, "否", "是", list1list.SelectedIndex + 1, 1)
                            cmd.CommandText = "update " & listbanji.Text & " set 作业至今未完成=?,作业至今未完成次数=? where 姓名=?"
                            shezhicanshu(A2, ds.Tables(listbanji.Text).Rows(A1)(9) - 1, listxuesheng.Items(A1))
                            cmd.ExecuteNonQuery()
                            cmd.Parameters.Clear()
                            ds.Tables(listbanji.Text).Rows(A1)(4) = A2
                            With ds.Tables(listbanji.Text).Rows(A1)
                                C2 = 9
                                .Item(C2) = .Item(C2) - 1
                            End With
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
                a = MsgBox("重新记录将删除原来的关于本次考试的记录！是否重新记录？", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提醒")
                If a = vbYes Then
                    ' Clears the exam's knowledge points by name. Only the first cached kaoshilist
                    ' row with that name is changed below, so names are taken as unique.
                    cmd.CommandText = "update kaoshilist set 知识点='无' where 名称=?"
                    shezhicanshu(list1list.Text)
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                    For A6 = 0 To ds.Tables("kaoshilist").Rows.Count - 1
                        If ds.Tables("kaoshilist").Rows(A6)(0) = list1list.Text Then
                            ds.Tables("kaoshilist").Rows(A6)(2) = "无"
                            Exit For
                        End If
                    Next

                    For A5 = 0 To listxuesheng.Items.Count - 1
                        A2 = ds.Tables(listbanji.Text).Rows(A5)(5)
                        If Mid(A2, list1list.SelectedIndex + 1, 1) = "否" Then
                            A2 = Microsoft.VisualBasic.Left(A2, list1list.SelectedIndex) + Replace(A2, "否", "是", list1list.SelectedIndex + 1, 1)
                            cmd.CommandText = "update " & listbanji.Text & " set 试卷历史有问题=?,试卷历史有问题次数=? where 姓名=?"
                            shezhicanshu(A2, ds.Tables(listbanji.Text).Rows(A5)(10) - 1, listxuesheng.Items(A5))
                            cmd.ExecuteNonQuery()
                            cmd.Parameters.Clear()
                            ds.Tables(listbanji.Text).Rows(A5)(5) = A2
                            With ds.Tables(listbanji.Text).Rows(A5)
                                C2 = 10
                                .Item(C2) = .Item(C2) - 1
                            End With

                        End If
                        A2 = ds.Tables(listbanji.Text).Rows(A5)(6)
                        If Mid(A2, list1list.SelectedIndex + 1, 1) = "否" Then
                            A2 = Microsoft.VisualBasic.Left(A2, list1list.SelectedIndex) + Replace(A2, "否", "是", list1list.SelectedIndex + 1, 1)
                            cmd.CommandText = "update " & listbanji.Text & " set 试卷至今未处理=?,试卷至今未处理次数=? where 姓名=?"
                            shezhicanshu(A2, ds.Tables(listbanji.Text).Rows(A5)(11) - 1, listxuesheng.Items(A5))
                            cmd.ExecuteNonQuery()
                            cmd.Parameters.Clear()
                            ds.Tables(listbanji.Text).Rows(A5)(6) = A2
                            With ds.Tables(listbanji.Text).Rows(A5)
                                C2 = 11
                                .Item(C2) = .Item(C2) - 1
                            End With
                        End If

                        A2 = ds.Tables(listbanji.Text).Rows(A5)(15)
                        A3 = Split(A2, ",")
                        A4 = list1list.SelectedIndex
                        ' Column 15 must hold one comma-separated entry per exam, indexed like
                        ' list1list. Each entry is "无" or a ";" list of knowledge-point positions.
                        ' A shorter list throws here.
                        If A3(A4) <> "无" Then
                            A9 = Split(A3(A4), ";")
                            ' The numbers in the entry are row positions in dv1 when it is sorted
                            ' by 排序, so the sort is set before indexing. Changing 错误次数 does not
                            ' move rows, because the sort key is not touched.
                            dv1.Sort = "排序"
                            For B2 = 0 To A9.Length - 1
                                cmd.CommandText = "update zhishilist set 错误次数=? where 知识点=?"
                                ' Val turns each piece into a position. Column 0 of dv1 is the
                                ' knowledge-point key and column 1 its error count, which is
                                ' lowered by one for each listed point.
                                shezhicanshu(dv1(Val(A9(B2)))(1) - 1, dv1(Val(A9(B2)))(0))
                                cmd.ExecuteNonQuery()
                                cmd.Parameters.Clear()

                                C7 = dv1(Val(A9(B2)))
                                With C7
                                    C2 = 1
                                    .Item(C2) = .Item(C2) - 1
                                End With
                            Next

                            A3(A4) = "无" : A2 = Join(A3, ",")
                            cmd.CommandText = "update " & listbanji.Text & " set 知识点=? where 姓名=?"
                            shezhicanshu(A2, ds.Tables(listbanji.Text).Rows(A5)(0))
                            cmd.ExecuteNonQuery()
                            cmd.Parameters.Clear()
                            ds.Tables(listbanji.Text).Rows(A5)(15) = A2
                            ' dv1 is put back in 大写 order once this student's entry is handled.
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

    Private Sub cmd2allwancheng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2allwancheng.Click
        Dim a As MsgBoxResult, A1 As Integer, A2 As String, A4 As Integer, A6 As Integer, A3 As String, _
        B3 As DataRow, B4 As Integer, B5 As Integer
        Select Case comgongneng.SelectedIndex - 1
            Case 0
                a = MsgBox("作业问题是否全部完成，请慎重确认？", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提醒")

                If a = vbYes Then
                    For A1 = 0 To listxuesheng.Items.Count - 1
                        A3 = ds.Tables(listbanji.Text).Rows(A1)(4)
                        If Mid(A3, list1list.SelectedIndex + 1, 1) = "否" Then
                            ' Only the still-open flag and its count (column 9) change. The
                            ' history flag in column 3 is left as it was.
                            A3 = Microsoft.VisualBasic.Left(A3, list1list.SelectedIndex) + Replace(A3, "否", "是", list1list.SelectedIndex + 1, 1)
                            cmd.CommandText = "update " & listbanji.Text & " set 作业至今未完成=?,作业至今未完成次数=? where 姓名=?"
                            shezhicanshu(A3, ds.Tables(listbanji.Text).Rows(A1)(9) - 1, listxuesheng.Items(A1))
                            cmd.ExecuteNonQuery()
                            cmd.Parameters.Clear()
                            ds.Tables(listbanji.Text).Rows(A1)(4) = A3
                            With ds.Tables(listbanji.Text).Rows(A1)
                                B4 = 9
                                .Item(B4) = .Item(B4) - 1
                            End With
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
                    a = MsgBox("试卷问题是否全部完成，请慎重确认？", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提醒")

                    If a = vbYes Then

                        For A1 = 0 To listxuesheng.Items.Count - 1
                            A3 = ds.Tables(listbanji.Text).Rows(A1)(6)
                            If Mid(A3, list1list.SelectedIndex + 1, 1) = "否" Then
                                A3 = Microsoft.VisualBasic.Left(A3, list1list.SelectedIndex) + Replace(A3, "否", "是", list1list.SelectedIndex + 1, 1)
                                cmd.CommandText = "update " & listbanji.Text & " set 试卷至今未处理=?,试卷至今未处理次数=? where 姓名=?"
                                shezhicanshu(A3, ds.Tables(listbanji.Text).Rows(A1)(11) - 1, listxuesheng.Items(A1))
                                cmd.ExecuteNonQuery()
                                cmd.Parameters.Clear()
                                ds.Tables(listbanji.Text).Rows(A1)(6) = A3
                                With ds.Tables(listbanji.Text).Rows(A1)
                                    B4 = 11
                                    .Item(B4) = .Item(B4) - 1
                                End With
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

    Private Sub cmd2beizhuchaxun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2beizhuchaxun.Click
        Dim dr As OleDbDataReader
        ' The search runs only with search text entered and a class selected, since the class name
        ' is the table name.
        If txt2beizhu.Text <> "" And listbanji.SelectedIndex <> -1 Then
            list2beizhu.Items.Clear()
            ' The table name comes from the selected class and is joined into the SQL text,
            ' because only values can be parameters. Only students with 在校='是' are listed.
            cmd.CommandText = "select * from " & listbanji.Text & " where 备注 like ? and 在校='是'"
            ' The % on both sides makes this a contains-match on the note text.
            shezhicanshu("%" & txt2beizhu.Text & "%")
            dr = cmd.ExecuteReader()
            While dr.Read
                ' Column 0 is the student name, which the result list shows and later matches
                ' against listxuesheng.
                list2beizhu.Items.Add(dr(0))
            End While
            Label8.Text = "记录共有" & list2beizhu.Items.Count & "人"
            dr.Close()
            cmd.Parameters.Clear()
        End If
    End Sub

    Private Sub cmdsuijichaxun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsuijichaxun.Click
        Dim dr As OleDbDataReader
        If txt2suijichaxun.Text <> "" And listbanji.SelectedIndex <> -1 Then
            lstsuijichaxun.Items.Clear()
            ' Same search as the note search, but over the 随机备注 column, listing only students
            ' still at school.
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

    Private Sub TabControl1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TabControl1.Selecting
        ' With no assignment or exam listed, there is nothing to save, so tab changes are never
        ' blocked.
        If list1list.Items.Count = 0 Then Exit Sub
        ' In homework mode, while the record button is still enabled, the tab switch is cancelled
        ' so the missing-homework list gets saved first. With no assignments listed, the switch
        ' always goes through.
        If comgongneng.SelectedIndex = 1 And cmdjiaozuoye.Enabled = True Then
            MsgBox("请点击按钮《显示未交作业名单并记入档案》来完成档案记录", MsgBoxStyle.Information, "提示")
            e.Cancel = True
        End If
    End Sub

    Private Sub listnozuoye_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listnozuoye.SelectedIndexChanged
        Dim aaaaa As Integer
        If listnozuoye.SelectedIndex = -1 Then Exit Sub
        For aaaaa = 0 To listxuesheng.Items.Count - 1
            ' nolist is offset by one from listnozuoye: item i shows the name held in nolist(i +
            ' 1).
            If listxuesheng.Items(aaaaa) = nolist(listnozuoye.SelectedIndex + 1) Then
                listxuesheng.SelectedIndex = aaaaa
                listxuesheng.TopIndex = aaaaa
                Exit For
            End If
        Next
    End Sub
    Private Sub list2danci_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles list2danci.SelectedIndexChanged
        Dim aaaaa As Integer
        If list2danci.SelectedIndex = -1 Then Exit Sub
        For aaaaa = 0 To listxuesheng.Items.Count - 1
            ' Jumps to the first roster entry with the same name. TopIndex scrolls it to the top
            ' of the visible area.
            If listxuesheng.Items(aaaaa) = list2danci.Text Then
                listxuesheng.SelectedIndex = aaaaa
                listxuesheng.TopIndex = aaaaa
                Exit For
            End If
        Next
    End Sub

    Private Sub listdancino_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listdancino.SelectedIndexChanged
        Dim aaaaa As Integer
        If listdancino.SelectedIndex = -1 Then Exit Sub
        For aaaaa = 0 To listxuesheng.Items.Count - 1
            If listxuesheng.Items(aaaaa) = listdancino.Text Then
                listxuesheng.SelectedIndex = aaaaa
                listxuesheng.TopIndex = aaaaa
                Exit For
            End If
        Next
    End Sub

    Private Sub listdanciyes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listdanciyes.SelectedIndexChanged
        Dim aaaaa As Integer
        If listdanciyes.SelectedIndex = -1 Then Exit Sub
        For aaaaa = 0 To listxuesheng.Items.Count - 1
            If listxuesheng.Items(aaaaa) = listdanciyes.Text Then
                listxuesheng.SelectedIndex = aaaaa
                listxuesheng.TopIndex = aaaaa
                Exit For
            End If
        Next
    End Sub
    Private Sub listweichuli_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listweichuli.SelectedIndexChanged
        Dim i As Integer
        If listweichuli.SelectedIndex = -1 Then Exit Sub
        For i = 0 To listlishi.Items.Count - 1
            If listlishi.Items(i) = listweichuli.Text Then
                listlishi.SelectedIndex = i
                Exit For
            End If
        Next
        ' When no item matches, the For counter ends at Count, so the last item is selected. For 5
        ' items that is index 4. With an empty list this sets -1 and clears the selection.
        If i = listlishi.Items.Count Then listlishi.SelectedIndex = listlishi.Items.Count - 1
        zhishifresh()
    End Sub
    Private Sub list2beizhu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles list2beizhu.SelectedIndexChanged
        Dim aaaaa As Integer
        If list2beizhu.SelectedIndex = -1 Then Exit Sub
        For aaaaa = 0 To listxuesheng.Items.Count - 1
            If listxuesheng.Items(aaaaa) = list2beizhu.Text Then
                listxuesheng.SelectedIndex = aaaaa
                listxuesheng.TopIndex = aaaaa
                Exit For
            End If
        Next
    End Sub
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Dim ControlName As Object '用于存放控件的Name属性
        ' SourceControl is the control the menu was opened on. Controls not listed below leave
        ' controlflag at its last value.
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
    Private Sub list2kaoshichengji_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles list2kaoshichengji.SelectedIndexChanged
        Dim A1 As Object
        ' The score list scrolls and selects together with the result list, so both need at least
        ' as many items as the result list.
        list2kaoshifenshu.TopIndex = list2kaoshichengji.TopIndex
        If list2kaoshichengji.SelectedIndex <> -1 Then
            list2kaoshifenshu.ClearSelected()
            For Each A1 In list2kaoshichengji.SelectedIndices
                ' Every index selected in the result list is selected in the score list as well.
                ' The score list is cleared first, so only mirrored selections stay.
                list2kaoshifenshu.SetSelected(A1, True)
            Next
        End If
    End Sub


    Private Sub lstlishcount_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstlishcount.SelectedIndexChanged
        Dim aaaaa As Integer
        If lstlishcount.SelectedIndex = -1 Then Exit Sub
        For aaaaa = 0 To listxuesheng.Items.Count - 1
            ' listlishisum has no offset: item i of lstlishcount maps to listlishisum(i).
            If listxuesheng.Items(aaaaa) = listlishisum(lstlishcount.SelectedIndex) Then
                listxuesheng.SelectedIndex = aaaaa
                listxuesheng.TopIndex = aaaaa
                Exit For
            End If
        Next
    End Sub

    Private Sub lstsuijichaxun_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstsuijichaxun.SelectedIndexChanged
        Dim aaaaa As Integer
        If lstsuijichaxun.SelectedIndex = -1 Then Exit Sub
        For aaaaa = 0 To listxuesheng.Items.Count - 1
            If listxuesheng.Items(aaaaa) = lstsuijichaxun.Text Then
                listxuesheng.SelectedIndex = aaaaa
                listxuesheng.TopIndex = aaaaa
                Exit For
            End If
        Next
    End Sub

End Class
