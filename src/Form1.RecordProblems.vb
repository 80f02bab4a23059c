' Records and undoes homework and exam problems for students in the class table named by
' listbanji.Text, keeping the OleDb database and the cached table in ds in step. Each student row
' holds strings of 是/否 characters, where one character stands for one homework or exam, together
' with count columns paired with them (3 with 8, 4 with 9, 5 with 10, 6 with 11). A change flips
' one character and moves its count by one. Each write sets cmd.CommandText, calls
' ExecuteRecordUpdate, and then copies the same values into the ds row. After the handlers change
' state they call listfresh, dancilishifresh or lishisum so the lists show the new values.
Imports System.Data.OleDb

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ExecuteRecordUpdate(ByVal ParamArray values() As Object)
        cmd.Parameters.Clear()
        For n As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & n, values(n))
        Next
        ' Runs before the callers update the ds row, so an update that throws leaves the cached
        ' row as it was.
        cmd.ExecuteNonQuery()
        ' Clearing again stops these values from being left on the shared cmd for a later command.
        cmd.Parameters.Clear()
    End Sub

    Private Sub cmdjia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdjia.Click
        Dim i As Int32

        ' Saved here and restored at the end of the method, except on the Exit Sub paths, which
        ' skip the restore.
        oldindex = listxuesheng.SelectedIndex

        Select Case comgongneng.SelectedIndex
            Case 0
                ' The line break is added only when the box already has text, so the first entry
                ' does not start with an empty line.
                If RichTextBox2.Text <> "" Then
                    RichTextBox2.Text = RichTextBox2.Text & vbCrLf & "●" & FormatDateTime(Date.Now.ToString, DateFormat.ShortDate) & "  "
                Else
                    RichTextBox2.Text = RichTextBox2.Text & "●" & FormatDateTime(Date.Now.ToString, DateFormat.ShortDate) & "  "
                End If
                RichTextBox2.Focus()
                ' Puts the caret after the date so typing continues on the new entry.
                RichTextBox2.SelectionStart = Len(RichTextBox2.Text)
            Case 2
                If list1list.SelectedIndex <> -1 Then
                    '添加到一教行以历史问题中
                    Dim strtemp As String
                    strtemp = ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(6)
                    ' Mid is 1-based and SelectedIndex is 0-based, hence the +1. Nothing is
                    ' recorded if this position is already 否.
                    If Mid(strtemp, list1list.SelectedIndex + 1, 1) = "是" Then
                        ' Replace with a start position returns only the text from that position
                        ' on, so Left puts the earlier characters back. For example, "否是是否" with
                        ' index 2 gives "否是" & "否否" = "否是否否".
                        strtemp = Microsoft.VisualBasic.Left(strtemp, list1list.SelectedIndex) & Replace(strtemp, "是", "否", list1list.SelectedIndex + 1, 1)
                        cmd.CommandText = "update " & listbanji.Text & " set 试卷至今未处理=?,试卷至今未处理次数=? where 姓名=?"
                        ExecuteRecordUpdate(strtemp, ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(11) + 1, listxuesheng.Text)
                        ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(6) = strtemp
                        ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(11) += 1

                        ' Column 5 and its count 10 are updated only when column 6 was changed in
                        ' this click, so repeated clicks cannot raise count 10 twice for the same
                        ' exam.
                        strtemp = ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(5)
                        If Mid(strtemp, list1list.SelectedIndex + 1, 1) = "是" Then
                            strtemp = Microsoft.VisualBasic.Left(strtemp, list1list.SelectedIndex) & Replace(strtemp, "是", "否", list1list.SelectedIndex + 1, 1)
                            cmd.CommandText = "update " & listbanji.Text & " set 试卷历史有问题=?,试卷历史有问题次数=? where 姓名=?"
                            ExecuteRecordUpdate(strtemp, ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(10) + 1, listxuesheng.Text)
                            ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(5) = strtemp
                            ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(10) += 1
                        End If

                        listfresh()
                        dancilishifresh()
                        lishisum()

                        '添加字符到本地已处理试卷列表
                        If chk2listdangqian.Items.Count <> 0 Then
                            ' When chk2listdangqian has items, focus moves to its editing
                            ' controls; when it is empty, focus goes back to txtshou.
                            chk2listdangqian.Enabled = True
                            chk2listdangqian.SelectedIndex = 0
                            cmd2alterzhishi.Text = "确定"
                            txt2zhishishou.Focus()
                        Else
                            txtshou.Text = ""
                            txtshou.Focus()
                        End If
                    End If

                Else
                    MsgBox("必须确认《准备工作》标签中已经选中一项<考试名称>才能进行记录的添加！", MsgBoxStyle.Information, "提醒")
                    Exit Sub
                End If

            Case 1
                If list1list.SelectedIndex <> -1 Then
                    ' With optyijiao checked, this branch builds a list of students who handed
                    ' work in. Otherwise the selected student is marked at once.
                    If optyijiao.Checked = True Then
                        ' kg is a form field. While it is 0, the next click offers to undo this
                        ' homework's earlier recording for the whole class; both answers leave the
                        ' method at once.
                        If kg = 0 Then
                            Dim blh As MsgBoxResult
                            blh = MsgBox("该次作业曾经处理并记入档案，是否重新记录？重新记录将删除原来的关于本次作业的记录！", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "提醒")
                            If blh = vbYes Then

                                ' Row i is paired with listxuesheng item i by position, and the
                                ' WHERE name comes from that list item, so the table rows and the
                                ' list must be in the same order.
                                For i = 0 To listxuesheng.Items.Count - 1
                                    '删除以往记录：
                                    Dim strtemp As String

                                    '1.删除上次记录中没有交的姓名：
                                    strtemp = ds.Tables(listbanji.Text).Rows(i).Item(3)
                                    ' Turns 否 back to 是 and lowers the count by one. This undoes
                                    ' what the branch at 138 does for this position.
                                    If Mid(strtemp, list1list.SelectedIndex + 1, 1) = "否" Then
                                        strtemp = Microsoft.VisualBasic.Left(strtemp, list1list.SelectedIndex) & Replace(strtemp, "否", "是", list1list.SelectedIndex + 1, 1)
                                        cmd.CommandText = "update " & listbanji.Text & " set 作业历史未完成=?,作业历史未完成次数=? where 姓名=?"
                                        ExecuteRecordUpdate(strtemp, ds.Tables(listbanji.Text).Rows(i).Item(8) - 1, listxuesheng.Items(i))
                                        ds.Tables(listbanji.Text).Rows(i).Item(3) = strtemp
                                        ds.Tables(listbanji.Text).Rows(i).Item(8) -= 1
                                    End If

                                    '2.删除上次记录中没有交的姓名：
                                    strtemp = ds.Tables(listbanji.Text).Rows(i).Item(4)
                                    If Mid(strtemp, list1list.SelectedIndex + 1, 1) = "否" Then
                                        strtemp = Microsoft.VisualBasic.Left(strtemp, list1list.SelectedIndex) & Replace(strtemp, "否", "是", list1list.SelectedIndex + 1, 1)
                                        cmd.CommandText = "update " & listbanji.Text & " set 作业至今未完成=?,作业至今未完成次数=? where 姓名=?"
                                        ExecuteRecordUpdate(strtemp, ds.Tables(listbanji.Text).Rows(i).Item(9) - 1, listxuesheng.Items(i))
                                        ds.Tables(listbanji.Text).Rows(i).Item(4) = strtemp
                                        ds.Tables(listbanji.Text).Rows(i).Item(9) -= 1
                                    End If
                                Next
                                ' Setting kg to 1 means later clicks take the Else path and add
                                ' students instead of prompting again.
                                kg = 1
                                listfresh()
                                listjiaozuoye.Items.Clear()
                                dancilishifresh()
                                lishisum()
                                txtshou.Text = ""
                                txtshou.Focus()
                                Exit Sub
                            Else
                                Exit Sub
                            End If
                        Else
                            ' Column 7 works as an "already in listjiaozuoye" mark for the row. It
                            ' is set below and cleared by cmdjian1_Click.
                            If ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(7) = 1 Then
                                MsgBox("该学生已经添加，请确认！", MsgBoxStyle.Information, "提醒")
                                txtshou.Text = ""
                                txtshou.Focus()
                                Exit Sub
                            End If


                            listjiaozuoye.Items.Add(ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(0))
                            listjiaozuoye.SelectedIndex = listjiaozuoye.Items.Count - 1
                            Label11.Text = "已交作业学生人数为：" & listjiaozuoye.Items.Count & "人"

                            ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(7) = 1

                            '锁定主要页面以防止换选择
                            comgongneng.Enabled = False
                            listbanji.Enabled = False
                            grpbeizhu.Enabled = False
                            ' On a single-line If, both statements after Then run only when
                            ' cmdjiaozuoye was disabled.
                            If cmdjiaozuoye.Enabled = False Then cmdjiaozuoye.Enabled = True : cmdjian1.Enabled = True
                            kg = 1
                        End If
                    Else
                        ' Columns 3 and 4 are checked separately here, unlike the exam case. Each
                        ' one that holds 是 at the position is flipped and its own count is raised.
                        Dim strtemp As String

                        strtemp = ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(3)
                        If Mid(strtemp, list1list.SelectedIndex + 1, 1) = "是" Then
                            strtemp = Microsoft.VisualBasic.Left(strtemp, list1list.SelectedIndex) & Replace(strtemp, "是", "否", list1list.SelectedIndex + 1, 1)
                            cmd.CommandText = "update " & listbanji.Text & " set 作业历史未完成=?,作业历史未完成次数=? where 姓名=?"
                            ExecuteRecordUpdate(strtemp, ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(8) + 1, listxuesheng.Text)
                            ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(3) = strtemp
                            ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(8) += 1
                        End If

                        strtemp = ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(4)
                        If Mid(strtemp, list1list.SelectedIndex + 1, 1) = "是" Then
                            strtemp = Microsoft.VisualBasic.Left(strtemp, list1list.SelectedIndex) & Replace(strtemp, "是", "否", list1list.SelectedIndex + 1, 1)
                            cmd.CommandText = "update " & listbanji.Text & " set 作业至今未完成=?,作业至今未完成次数=? where 姓名=?"
                            ExecuteRecordUpdate(strtemp, ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(9) + 1, listxuesheng.Text)
                            ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(4) = strtemp
                            ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(9) += 1
                        End If

                        listfresh()
                        dancilishifresh()
                        lishisum()
                    End If
                Else
                    MsgBox("必须确认《准备工作》标签中已经选中一项<作业名称>才能进行记录的添加！", MsgBoxStyle.Information, "提醒")
                    Exit Sub
                End If
                ' Reached only by the homework paths that do not exit early, so that txtshou is
                ' ready for the next name.
                txtshou.Text = ""
                txtshou.Focus()
        End Select
        ' Each record needs cmdjia to be enabled again elsewhere before the next one can be added.
        cmdjia.Enabled = False
        listxuesheng.SelectedIndex = oldindex
    End Sub


    Private Sub cmdreselect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdreselect.Click
        TabControl1.SelectedIndex = 0

        ' Shifts the choice down by one. Function 1 selects com1addlist item 0, function 2 selects
        ' item 1, and function 0 leaves com1addlist as it is.
        Select Case comgongneng.SelectedIndex - 1
            Case 0
                com1addlist.SelectedIndex = 0
            Case 1
                com1addlist.SelectedIndex = 1
        End Select


        list1list.Focus()

    End Sub



    Private Sub cmdjian1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdjian1.Click

        ' With no selection there is nothing to remove, so the method only clears txtshou.
        If listjiaozuoye.SelectedIndex = -1 Then
            MsgBox("请选择要删除的学生名单", MsgBoxStyle.Information, "提醒")
            txtshou.Text = ""
            Exit Sub
        End If
        Dim i As Int32
        ' Matches by name, so every row whose column 0 equals the removed name loses its mark in
        ' column 7. That lets the same student be added again through cmdjia_Click.
        For i = 0 To listxuesheng.Items.Count - 1
            If ds.Tables(listbanji.Text).Rows(i).Item(0) = listjiaozuoye.Text Then
                ds.Tables(listbanji.Text).Rows(i).Item(7) = 0
            End If
        Next
        listjiaozuoye.Items.RemoveAt(listjiaozuoye.SelectedIndex)
        Label11.Text = "已交作业学生人数为：" & listjiaozuoye.Items.Count & "人"
        txtshou.Text = ""
        txtshou.Focus()
    End Sub

    Private Sub cmdjian2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdjian2.Click
        Dim i As Int32
        Dim c As String
        Dim a(), a1() As String

        Select Case comgongneng.Text
            Case "试卷错误"

                If listweichuli.SelectedIndex <> -1 Then
                    ' nochulistring holds 1-based character positions separated by commas, one for
                    ' each item in listweichuli and in the same order. So the selected index picks
                    ' the position to undo.
                    a = Split(nochulistring, ",")
                    i = Val(a(listweichuli.SelectedIndex))

                    c = ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(6)
                    ' Keeps the first i-1 characters and appends the rest with its first 否 turned
                    ' to 是. For example, i = 3 on "是是否是" gives "是是" & "是是" = "是是是是".
                    c = Microsoft.VisualBasic.Left(c, i - 1) & Replace(c, "否", "是", i, 1)

                    cmd.CommandText = "update " & listbanji.Text & " set 试卷至今未处理=?,试卷至今未处理次数=? where 姓名=?"
                    ' Lowers count 11 to match the flag now set back to 是 in column 6.
                    ExecuteRecordUpdate(c, ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(11) - 1, listxuesheng.Text)
                    ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(6) = c
                    ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(11) -= 1

                    ' The first entry has no comma before it, so its trailing comma is removed
                    ' instead. A comma is put after the list so that every entry ends in one and
                    ' only the whole entry matches; the one left at the end is trimmed again.
                    If listweichuli.SelectedIndex = 0 Then
                        nochulistring = Replace(nochulistring & ",", a(listweichuli.SelectedIndex) & ",", "", 1, 1).TrimEnd(","c)
                    Else
                        ' For "3,7,12" with index 1 selected, "3,7,12," becomes "3,12," after
                        ' ",7," is replaced by ",", and the trim gives "3,12". For index 0, the
                        ' other branch turns "3,7,12," into "7,12".
                        nochulistring = Replace(nochulistring & ",", "," & a(listweichuli.SelectedIndex) & ",", ",", 1, -1).TrimEnd(","c)
                    End If
                    listweichuli.Items.RemoveAt(listweichuli.SelectedIndex)
                    If listweichuli.Items.Count <> 0 Then
                        ' After the removal, the last remaining entry is selected, so repeated
                        ' clicks work backwards through the list.
                        listweichuli.SelectedIndex = listweichuli.Items.Count - 1
                    End If
                    Label4.Text = "问题未处理次数为：" & listweichuli.Items.Count & "次"

                Else
                    MsgBox("请选择试卷名称", MsgBoxStyle.Information, "提醒")
                    Exit Sub
                End If

            ' Any function text other than 试卷错误 is treated as homework and uses column 4 with its
            ' count 9.
            Case Else
                If listweichuli.SelectedIndex <> -1 Then
                    a1 = Split(nochulistring, ",")
                    i = Val(a1(listweichuli.SelectedIndex))
                    c = ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(4)
                    ' Works the same way as the exam branch, but on column 4 instead of column 6.
                    c = Microsoft.VisualBasic.Left(c, i - 1) & Replace(c, "否", "是", i, 1)
                    cmd.CommandText = "update " & listbanji.Text & " set 作业至今未完成=?,作业至今未完成次数=? where 姓名=?"
                    ExecuteRecordUpdate(c, ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(9) - 1, listxuesheng.Text)
                    ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(4) = c
                    ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(9) -= 1

                    If listweichuli.SelectedIndex = 0 Then
                        nochulistring = Replace(nochulistring & ",", a1(listweichuli.SelectedIndex) & ",", "", 1, 1).TrimEnd(","c)
                    Else
                        nochulistring = Replace(nochulistring & ",", "," & a1(listweichuli.SelectedIndex) & ",", ",", 1, -1).TrimEnd(","c)
                    End If
                    listweichuli.Items.RemoveAt(listweichuli.SelectedIndex)
                    If listweichuli.Items.Count <> 0 Then
                        listweichuli.SelectedIndex = listweichuli.Items.Count - 1
                    End If
                    Label4.Text = "问题未处理次数为：" & listweichuli.Items.Count & "次"
                Else
                    MsgBox("请选择作业名称", MsgBoxStyle.Information, "提醒")
                    Exit Sub
                End If
        End Select
        txtshou.Text = ""
        txtshou.Focus()
        ' Runs only after an item was removed, because both empty-selection paths exit before this
        ' point.
        lishisum()
        dancilishifresh()
    End Sub
End Class
