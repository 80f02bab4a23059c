' These Form1 handlers edit per-student records in one class table: they remove history entries,
' record which students have not handed in a homework, save notes and random-check remarks, insert
' dates into text boxes, and set the knowledge points of a paper. Each change goes to the database
' through the shared OleDb command cmd and is then copied into the cached DataSet ds. The table is
' named by listbanji.Text and the row is picked by listxuesheng.SelectedIndex, so the cached row
' order must match listxuesheng. Status columns hold one "是"/"否" character per paper or homework,
' and each has a count column that tracks its "否" marks. New counts are built from the cached
' value, so the cache must stay in step with the database; listfresh, dancilishifresh, lishisum
' and zhishitongji then redraw the views.
Imports System.Data.OleDb
Imports WMPLib
Imports System.Management
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes the selected history entry after a Yes/No prompt: it turns that entry's "否" back to
    ''' "是", lowers the matching count by one, drops the token from lishistring and the item from
    ''' listlishi, and then refreshes the totals.
    ''' </summary>
    Private Sub cmdjian_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdjian.Click
        If listlishi.SelectedIndex = -1 Then
            Exit Sub
        End If
        Dim jieguo As MsgBoxResult
        jieguo = MsgBox("你删除的是历史记录，是否继续？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "询问")
        If jieguo = MsgBoxResult.Yes Then
            Dim lishishanchu As Integer
            lishishanchu = 0
            ' Records whether the removed entry is the one named in txtname, so that the
            ' single-entry view is rebuilt afterwards.
            If txtname.Text = listlishi.Text Then
                lishishanchu = 1
            End If


            ' "试卷错误" works on the paper columns (status 5, count 10); any other function text
            ' works on the homework columns (status 3, count 8).
            Select Case comgongneng.Text
                Case "试卷错误"
                    If listlishi.SelectedIndex <> -1 Then
                        '修改数据库
                        Dim weizhi As Integer
                        Dim tempstring As String
                        Dim templist() As String
                        templist = Split(lishistring, ",")
                        ' Each lishistring token is the 1-based character position in the status
                        ' string for the matching listlishi item.
                        weizhi = Val(templist(listlishi.SelectedIndex))
                        tempstring = ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(5)
                        ' Replace with a start position returns only the text from that position
                        ' on, so the Left part is put back in front. Example: "是否否是" with weizhi 2
                        ' gives "是" + "是否是" = "是是否是", which changes the first "否" at or after
                        ' position 2.
                        tempstring = Strings.Left(tempstring, weizhi - 1) + Replace(tempstring, "否", "是", weizhi, 1)
                        ' The new count is the cached count minus one and goes into the SQL text,
                        ' while the status string and student name go in as positional parameters
                        ' in the order of the ? marks.
                        cmd.CommandText = "update " & listbanji.Text & " set 试卷历史有问题=?,试卷历史有问题次数=" & (ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(10) - 1) & " where 姓名=?"
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@p1", tempstring)
                        cmd.Parameters.AddWithValue("@p2", listxuesheng.Text)
                        cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()
                        '修改缓存数据库
                        ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(5) = tempstring
                        ' Keeping the cache in step matters because the next update builds its
                        ' count from this cached value.
                        ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(10) -= 1
                        ' The first token is removed with its trailing comma and later tokens with
                        ' their leading comma, so lishistring stays comma-separated and in step
                        ' with listlishi. A comma is put after the list so that only the whole token
                        ' matches ("2," is not cut out of "12,"); the one left at the end is trimmed.
                        If listlishi.SelectedIndex = 0 Then
                            lishistring = Replace(lishistring + ",", templist(listlishi.SelectedIndex) + ",", "", 1, 1).TrimEnd(","c)
                        Else
                            lishistring = Replace(lishistring + ",", "," + templist(listlishi.SelectedIndex) + ",", ",").TrimEnd(","c)
                        End If
                        ' After the removal the last remaining item is selected, and Label3 shows
                        ' how many history entries are left.
                        listlishi.Items.RemoveAt(listlishi.SelectedIndex)
                        If listlishi.Items.Count <> 0 Then
                            listlishi.SelectedIndex = listlishi.Items.Count - 1
                        End If
                        Label3.Text = "历史问题次数为：" & listlishi.Items.Count & "次"
                    Else
                        MsgBox("请选择试卷名称", MsgBoxStyle.Information, "提醒")
                        Exit Sub
                    End If
                ' Same steps as the paper branch, on the homework status column 3 and its count
                ' column 8.
                Case Else
                    If listlishi.SelectedIndex <> -1 Then
                        '修改数据库
                        Dim weizhi As Integer
                        Dim tempstring As String
                        Dim templist() As String
                        templist = Split(lishistring, ",")
                        weizhi = Val(templist(listlishi.SelectedIndex))
                        tempstring = ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(3)
                        tempstring = Strings.Left(tempstring, weizhi - 1) + Replace(tempstring, "否", "是", weizhi, 1)
                        cmd.CommandText = "update " & listbanji.Text & " set 作业历史未完成=?,作业历史未完成次数=" & (ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(8) - 1) & " where 姓名=?"
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@p1", tempstring)
                        cmd.Parameters.AddWithValue("@p2", listxuesheng.Text)
                        cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()
                        '修改缓存数据库
                        ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(3) = tempstring
                        ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(8) -= 1
                        ' Same whole-token removal as in the paper branch, so lishistring stays
                        ' aligned with listlishi.
                        If listlishi.SelectedIndex = 0 Then
                            lishistring = Replace(lishistring + ",", templist(listlishi.SelectedIndex) + ",", "", 1, 1).TrimEnd(","c)
                        Else
                            lishistring = Replace(lishistring + ",", "," + templist(listlishi.SelectedIndex) + ",", ",").TrimEnd(","c)
                        End If
                        listlishi.Items.RemoveAt(listlishi.SelectedIndex)
                        If listlishi.Items.Count <> 0 Then
                            listlishi.SelectedIndex = listlishi.Items.Count - 1
                        End If
                        Label3.Text = "历史问题次数为：" & listlishi.Items.Count & "次"
                    Else
                        MsgBox("请选择作业名称", MsgBoxStyle.Information, "提醒")
                        Exit Sub
                    End If
            End Select

            ' Only lishishanchu decides this refresh; lishisum runs after every confirmed removal.
            If lishishanchu = 1 Then
                dancilishifresh()
            End If

            lishisum()

            txtshou.Text = ""
            txtshou.Focus()
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Ends a homework collection round for the homework selected in list1list: every student whose
    ''' flag in column 7 is still 0 is listed as not handed in and gets a "否" at that homework's
    ''' position in both homework status strings.
    ''' </summary>
    Private Sub cmdjiaozuoye_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdjiaozuoye.Click
        If list1list.SelectedIndex = -1 Then
            MsgBox("请选择一个作业名称！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "提醒")
            Exit Sub
        End If


        listjiaozuoye.Items.Clear()
        Dim shujubianma As Integer
        Dim tempstring As String
        ' Walks every cached row of the class table and writes each change row by row to the
        ' database, keyed by the name in column 0.
        For shujubianma = 0 To ds.Tables(listbanji.Text).Rows.Count - 1
            ' Column 7 is a cached per-student flag: 0 means not handed in, and any other value is
            ' reset to 0 in the else branch so the next round starts clear.
            If ds.Tables(listbanji.Text).Rows(shujubianma).Item(7) = 0 Then
                listjiaozuoye.Items.Add(ds.Tables(listbanji.Text).Rows(shujubianma).Item(0))
                '作业历史未完成
                tempstring = ds.Tables(listbanji.Text).Rows(shujubianma).Item(3)
                ' The homework's position is SelectedIndex + 1. Mid checks that exact character,
                ' so Replace from there changes only it. Example: index 2 on "是是是否" gives "是是" +
                ' "否否" = "是是否否", and count column 8 goes up by one.
                If Mid(tempstring, list1list.SelectedIndex + 1, 1) = "是" Then
                    tempstring = Strings.Left(tempstring, list1list.SelectedIndex) + Replace(tempstring, "是", "否", list1list.SelectedIndex + 1, 1)
                    cmd.CommandText = "update " & listbanji.Text & " set 作业历史未完成=?,作业历史未完成次数=" & (ds.Tables(listbanji.Text).Rows(shujubianma).Item(8) + 1) & " where 姓名=?"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@p1", tempstring)
                    cmd.Parameters.AddWithValue("@p2", ds.Tables(listbanji.Text).Rows(shujubianma).Item(0))
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                    '修改缓存数据库
                    ds.Tables(listbanji.Text).Rows(shujubianma).Item(3) = tempstring
                    ds.Tables(listbanji.Text).Rows(shujubianma).Item(8) += 1
                End If
                '作业至今未完成
                tempstring = ds.Tables(listbanji.Text).Rows(shujubianma).Item(4)
                ' The same change is made on the "至今未完成" string (column 4) and its count (column
                ' 9); each string is checked on its own, so one can change while the other
                ' doesn't.
                If Mid(tempstring, list1list.SelectedIndex + 1, 1) = "是" Then
                    tempstring = Strings.Left(tempstring, list1list.SelectedIndex) + Replace(tempstring, "是", "否", list1list.SelectedIndex + 1, 1)
                    cmd.CommandText = "update " & listbanji.Text & " set 作业至今未完成=?,作业至今未完成次数=" & (ds.Tables(listbanji.Text).Rows(shujubianma).Item(9) + 1) & " where 姓名=?"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@p1", tempstring)
                    cmd.Parameters.AddWithValue("@p2", ds.Tables(listbanji.Text).Rows(shujubianma).Item(0))
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                    '修改缓存数据库
                    ds.Tables(listbanji.Text).Rows(shujubianma).Item(4) = tempstring
                    ds.Tables(listbanji.Text).Rows(shujubianma).Item(9) += 1
                End If
            Else
                ' This reset is made only in the cache; the database is not written for handed-in
                ' students.
                ds.Tables(listbanji.Text).Rows(shujubianma).Item(7) = 0
            End If
            ' The label is set on every pass, so after the loop it shows the full number of
            ' missing students.
            Label11.Text = "未交作业学生人数为：" & listjiaozuoye.Items.Count & "人"
        Next

        '刷新列表
        listfresh()

        ' Locks the round's buttons and unlocks class, function and notes controls; kg is cleared
        ' here as the end of the round.
        cmdjiaozuoye.Enabled = False
        cmdjian1.Enabled = False
        comgongneng.Enabled = True
        listbanji.Enabled = True
        grpbeizhu.Enabled = True
        kg = 0
        dancilishifresh()
        lishisum()
    End Sub

    ''' <summary>
    ''' Saves RichTextBox1 as the selected student's note to the database and to cached column 12,
    ''' so a student must be selected in listxuesheng.
    ''' </summary>
    Private Sub cmdbeizhu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdbeizhu.Click
        cmd.CommandText = "update " & listbanji.Text & " set 备注=? where 姓名=?"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("@p1", RichTextBox1.Text)
        cmd.Parameters.AddWithValue("@p2", listxuesheng.Text)
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()
        ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(12) = RichTextBox1.Text
        MsgBox("修改成功！", MsgBoxStyle.Information, "提醒")
        txtshou.Text = ""
        txtshou.Focus()
    End Sub
    ''' <summary>
    ''' Saves the random-check remark text, then stores two counts taken from it: the number of "●"
    ''' entries as checks, and "●" count minus "√" count as checks left unresolved.
    ''' </summary>
    Private Sub cmdsuijialter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsuijialter.Click
        cmd.CommandText = "update " & listbanji.Text & " set 随机备注=? where 姓名=?"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("@p1", RichTextBox2.Text)
        cmd.Parameters.AddWithValue("@p2", listxuesheng.Text)
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()
        ' Each marker is one character, so length minus length-without-marker is its count.
        ' Example: "●a √ ●b ★√★" has 2 "●" and 2 "√", so 随机抽查未完成 is 0; the "★√★" mark counts as a
        ' √ too.
        cmd.CommandText = "update " & listbanji.Text & " set 随机抽查未完成=" & (Len(RichTextBox2.Text) - Len(Replace(RichTextBox2.Text, "●", "")) - Len(RichTextBox2.Text) + Len(Replace(RichTextBox2.Text, "√", ""))) & " where 姓名=?"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("@p1", listxuesheng.Text)
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()
        cmd.CommandText = "update " & listbanji.Text & " set 随机抽查=" & (Len(RichTextBox2.Text) - Len(Replace(RichTextBox2.Text, "●", ""))) & " where 姓名=?"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("@p1", listxuesheng.Text)
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()
        ' The cache gets the "●" count in column 2 and the remark text in column 13.
        ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(2) = Len(RichTextBox2.Text) - Len(Replace(RichTextBox2.Text, "●", ""))
        ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(13) = RichTextBox2.Text
        MsgBox("修改成功！", MsgBoxStyle.Information, "提醒")
        listfresh()
        lishisum()

        txtshou.Text = ""
        txtshou.Focus()

    End Sub
    ''' <summary>
    ''' Inserts today's short date and a space at the caret of the box named in controlflag,
    ''' replacing any selected text; the two RichTextBoxes also get a leading "●".
    ''' </summary>
    Private Sub insertintodate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles insertintodate.Click
        Dim weizhi As Integer
        Select Case controlflag
            Case "txt1list"
                ' The caret position is saved first because setting Text moves the caret; it is
                ' then put just after the inserted text.
                weizhi = txt1list.SelectionStart
                txt1list.SelectedText = ""
                txt1list.Text = Strings.Left(txt1list.Text, txt1list.SelectionStart) + FormatDateTime(DateTime.Now.ToString, DateFormat.ShortDate) + " " + Strings.Right(txt1list.Text, Len(txt1list.Text) - txt1list.SelectionStart)
                txt1list.Focus()
                txt1list.SelectionStart = weizhi + Len(FormatDateTime(DateTime.Now.ToString, DateFormat.ShortDate) + " ")
            Case "RichTextBox2"
                weizhi = RichTextBox2.SelectionStart
                RichTextBox2.SelectedText = ""
                ' The "●" prefix makes the new entry count as one random check when cmdsuijialter
                ' saves the remark.
                RichTextBox2.Text = Strings.Left(RichTextBox2.Text, RichTextBox2.SelectionStart) + "●" + FormatDateTime(DateTime.Now.ToString, DateFormat.ShortDate) + " " + Strings.Right(RichTextBox2.Text, Len(RichTextBox2.Text) - RichTextBox2.SelectionStart)
                RichTextBox2.SelectionStart = weizhi + Len("●" + FormatDateTime(DateTime.Now.ToString, DateFormat.ShortDate) + " ")
                RichTextBox2.Focus()
            Case "RichTextBox1"
                weizhi = RichTextBox1.SelectionStart
                RichTextBox1.SelectedText = ""
                RichTextBox1.Text = Strings.Left(RichTextBox1.Text, RichTextBox1.SelectionStart) + "●" + FormatDateTime(DateTime.Now.ToString, DateFormat.ShortDate) + " " + Strings.Right(RichTextBox1.Text, Len(RichTextBox1.Text) - RichTextBox1.SelectionStart)
                RichTextBox1.Focus()
                RichTextBox1.SelectionStart = weizhi + Len("●" + FormatDateTime(DateTime.Now.ToString, DateFormat.ShortDate) + " ")
            Case "txt2suijichaxun"
                weizhi = txt2suijichaxun.SelectionStart
                txt2suijichaxun.SelectedText = ""
                txt2suijichaxun.Text = Strings.Left(txt2suijichaxun.Text, txt2suijichaxun.SelectionStart) + FormatDateTime(DateTime.Now.ToString, DateFormat.ShortDate) + " " + Strings.Right(txt2suijichaxun.Text, Len(txt2suijichaxun.Text) - txt2suijichaxun.SelectionStart)
                txt2suijichaxun.Focus()
                txt2suijichaxun.SelectionStart = weizhi + Len(FormatDateTime(DateTime.Now.ToString, DateFormat.ShortDate) + " ")
        End Select
    End Sub
    ''' <summary>
    ''' Inserts six spaces and "√" at the caret in RichTextBox2 and puts the caret at the end; on
    ''' save each √ takes one away from the unresolved count.
    ''' </summary>
    Private Sub wentijiejue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RichTextBox2.Text = Strings.Left(RichTextBox2.Text, RichTextBox2.SelectionStart) + "      √" + Strings.Right(RichTextBox2.Text, Len(RichTextBox2.Text) - RichTextBox2.SelectionStart)

        RichTextBox2.SelectionStart = Len(RichTextBox2.Text)
    End Sub
    ''' <summary>
    ''' Inserts the "★√★" mark; its single √ counts the same as a plain √ when the remark is saved.
    ''' </summary>
    Private Sub wentiercijiejue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RichTextBox2.Text = Strings.Left(RichTextBox2.Text, RichTextBox2.SelectionStart) + "    ★√★" + Strings.Right(RichTextBox2.Text, Len(RichTextBox2.Text) - RichTextBox2.SelectionStart)

        RichTextBox2.SelectionStart = Len(RichTextBox2.Text)
    End Sub
    ''' <summary>
    ''' Two-state button: the "修改" state opens the knowledge-point checklist for editing, and the
    ''' "确定" state saves the checked points for the paper selected in listlishi.
    ''' </summary>
    Private Sub cmd2alterzhishi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2alterzhishi.Click
        If cmd2alterzhishi.Text = "修改" Then
            ' Editing is refused when the checklist is empty, and the button stays in the "修改"
            ' state.
            If chk2listdangqian.Items.Count = 0 Then
                MsgBox("没有可以修改的知识点！", MsgBoxStyle.Exclamation, "警告")
                txtshou.Text = ""
                txtshou.Focus()
                Exit Sub
            End If
            cmd2alterzhishi.Text = "确定"
            chk2listdangqian.Enabled = True
            chk2listdangqian.SelectedIndex = 0
            txt2zhishishou.Text = ""
            txt2zhishishou.Focus()
            Exit Sub
        Else
            cmd2alterzhishi.Text = "修改"
            chk2listdangqian.Enabled = False
            Dim tempstring2 As String
            Dim templist2() As String
            Dim tempstring As String
            Dim zhiwu As Object
            ' zhishilist is a comma-separated list whose order matches the checklist items, so
            ' each checked index picks its name; the names are joined with ";", and "无" stands for
            ' none.
            templist2 = Split(zhishilist, ",")
            For Each zhiwu In chk2listdangqian.CheckedIndices
                tempstring = tempstring + templist2(zhiwu) + ";"
            Next

            If tempstring <> "" Then
                '从后面删除一个";"
                tempstring = Strings.Left(tempstring, Len(tempstring) - 1)
            Else
                tempstring = "无"
            End If


            Dim templist() As String
            Dim tempstring3 As String
            ' Column 15 holds one comma-separated entry per paper, and the entry at position
            ' weizhi (1-based, from lishistring) is replaced. Example: "A;B,无,C" with weizhi 2 and
            ' X, Y checked gives "A;B,X;Y,C".
            tempstring3 = ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(15)
            templist2 = Split(tempstring3, ",")
            templist = Split(lishistring, ",")
            Dim weizhi As Integer
            weizhi = Val(templist(listlishi.SelectedIndex))
            templist2(weizhi - 1) = tempstring
            tempstring3 = ""
            For jishu As Integer = 0 To templist2.Length - 1

                tempstring3 = tempstring3 + templist2(jishu) + ","
            Next
            '从后面删除一个","
            tempstring3 = Strings.Left(tempstring3, Len(tempstring3) - 1)

            '修改数据库
            cmd.CommandText = "update " & listbanji.Text & " set 知识点=? where 姓名=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@p1", tempstring3)
            cmd.Parameters.AddWithValue("@p2", listxuesheng.Text)
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
            '修改缓存数据库
            ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(15) = tempstring3

            ' With no points checked, the paper's "否" marks in both paper columns (5 and 6) are
            ' set back to "是" and their counts (10 and 11) lowered, each only if that position is
            ' still "否".
            If tempstring = "无" Then
                Dim tempstring5 As String
                Dim templist5() As String
                templist5 = Split(lishistring, ",")
                Dim weizhi5 As Integer
                weizhi5 = Val(templist5(listlishi.SelectedIndex))
                tempstring5 = ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(5)
                ' Mid checks the exact character, so Replace from weizhi5 changes only that "否";
                ' the student name here comes from the selected list item.
                If Mid(tempstring5, weizhi5, 1) = "否" Then
                    tempstring5 = Strings.Left(tempstring5, weizhi5 - 1) + Replace(tempstring5, "否", "是", weizhi5, 1)
                    cmd.CommandText = "update " & listbanji.Text & " set 试卷历史有问题=?,试卷历史有问题次数=" & (ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(10) - 1) & " where 姓名=?"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@p1", tempstring5)
                    cmd.Parameters.AddWithValue("@p2", listxuesheng.Items(listxuesheng.SelectedIndex))
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                    '修改缓存数据库
                    ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(5) = tempstring5
                    ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(10) -= 1

                End If

                ' The same check and change are made on the "至今未处理" string and its count.
                tempstring5 = ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(6)
                If Mid(tempstring5, weizhi5, 1) = "否" Then
                    tempstring5 = Strings.Left(tempstring5, weizhi5 - 1) + Replace(tempstring5, "否", "是", weizhi5, 1)
                    cmd.CommandText = "update " & listbanji.Text & " set 试卷至今未处理=?,试卷至今未处理次数=" & (ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(11) - 1) & " where 姓名=?"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@p1", tempstring5)
                    cmd.Parameters.AddWithValue("@p2", listxuesheng.Items(listxuesheng.SelectedIndex))
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                    '修改缓存数据库
                    ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(6) = tempstring5
                    ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(11) -= 1
                End If
                listfresh()
                dancilishifresh()

                lishisum()
            End If
            ' Knowledge-point statistics are refreshed after every save, whether or not any points
            ' were checked.
            zhishitongji()
            txtshou.Text = ""
            txtshou.Focus()
        End If
    End Sub
End Class
