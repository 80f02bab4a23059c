' Partial Form1 code that fills the class list and, for the selected student, shows and tallies
' knowledge points from the DataSet ds. banjiload reads the class table names for subject flag
' bytefenke through cmd and fills listbanji with them. zhishifresh and zhishitongji index
' ds.Tables(listbanji.Text) by listxuesheng.SelectedIndex, so a class and a student must be
' selected first. Column 15 of each student row holds one comma-separated entry per kaoshilist
' row, each a ';' list of knowledge point codes or '无'. zhishifresh maps one exam's codes onto
' chk2listdangqian, zhishitongji counts how many exams contain each point, and kgpanduan sets kg
' from the students' column 3 flags.
Imports System.Data.OleDb
Imports System.Management

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub zhishifresh()
        If comgongneng.SelectedIndex = 2 And listlishi.SelectedIndex <> -1 Then     '查询相关试卷
            Dim ss() As String = Split(lishistring, ",")                '一个字符串转为数组用split！
            ' s is an exam ID taken from lishistring at the selected history position and is used
            ' as a 1-based row number, so row s - 1 of kaoshilist and entry s - 1 of the student's
            ' column 15 must both belong to that exam.
            Dim s As Integer = Val(ss(listlishi.SelectedIndex)) '取值，将选择的考试索引映射到数组中获取所对应的试卷在表kaoshi中的ID            
            ' Column 2 of the exam row holds its comma-separated knowledge point codes, or '无';
            ' for '无' the checklist is only cleared and locked.
            If ds.Tables("kaoshilist").Rows(s - 1).Item(2) <> "无" Then     '判断知识点不为“无”
                chk2listdangqian.Items.Clear()      '清空知识点集合
                zhishilist = ""
                Dim zhishi As String = ds.Tables("kaoshilist").Rows(s - 1).Item(2)
                If zhishi <> "无" Then  '检查考试里包含的知识点
                    ss = Split(zhishi, ",")     '取试卷所在知识点
                    Dim ss1 As Byte = 0
                    ' The outer loop walks the master list, so items appear in zhishilist table
                    ' order rather than the exam's order; Val compares the codes as numbers.
                    For i = 0 To ds.Tables("zhishilist").Rows.Count - 1   '知识点总列表
                        For j = 0 To ss.Length - 1
                            If Val(ss(j)) = ds.Tables("zhishilist").Rows(i).Item(3) Then    '匹配试卷上的知识点和知识点总列表上的知识点则添加到知识点集合
                                chk2listdangqian.Items.Add(ds.Tables("zhishilist").Rows(i).Item(0))
                                ' zhishidangan, the checklist items and zhishilist grow in step,
                                ' so index k in each refers to the same knowledge point.
                                ReDim Preserve zhishidangan(ss1)    '添加到知识点档案中，redim used的知识点个数，preserve前几个元素不变
                                zhishidangan(ss1) = ds.Tables("zhishilist").Rows(i).Item(2) '将知识点，对应加载到知识点档案中
                                ss1 += 1
                                zhishilist += ds.Tables("zhishilist").Rows(i).Item(3).ToString & ","
                                Exit For
                            End If
                        Next
                    Next
                End If
                zhishilist = Microsoft.VisualBasic.Left(zhishilist, Len(zhishilist) - 1)          '移除remove最后一个","
                zhishi = ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(15)  '通过listbanji取到选定班级，从班级列表中取知识点，为知识点取一个变量
                ss = Split(zhishi, ",")           '01,02,03,04,05,06字符串存入数组
                ' Picks this exam's entry from the student's per-exam list; for example, column 15
                ' '01;03,无' with s = 1 gives '01;03'.
                zhishi = ss(s - 1)             '获取知识点字符串，该试卷所在考试知识点
                Dim zhishic() As String = Split(zhishilist, ",")
                If zhishi <> "无" Then                                                      '如果所在班级知识点赋值不为空
                    ss = Split(zhishi, ";")   '知识点再分数组，01，分数1，分数2，分数3，...
                    For i = 0 To zhishic.Length - 1   '遍历知识点总数组
                        For j = 0 To ss.Length - 1     '此次考试字符串
                            ' Codes are compared as exact text here; index i into zhishic matches
                            ' the checklist index because both were filled in the same loop.
                            If ss(j) = zhishic(i) Then
                                isadd = 1
                                chk2listdangqian.SetItemChecked(i, True)
                                isadd = 0
                                Exit For
                            End If
                        Next
                    Next
                End If
                ' Both branches end with the list locked and the button reset to '修改'.
                chk2listdangqian.Enabled = False                            '锁定知识点集合
                cmd2alterzhishi.Text = "修改"
            Else
                chk2listdangqian.Items.Clear()      '清空知识点集合
                chk2listdangqian.Enabled = False
                cmd2alterzhishi.Text = "修改"
            End If
        End If
    End Sub
    ''' <summary>
    ''' For each knowledge point, counts the exams whose ';' entry in the student's column 15
    ''' contains its code, and adds the name and count to the two parallel lists only when the count
    ''' is above zero; for example, entries '01;03,无,03' give code 03 a count of 2 and code 01 a
    ''' count of 1.
    ''' </summary>
    Private Sub zhishitongji()
        list2zhishicount.Items.Clear()
        list2zhishiname.Items.Clear()
        Dim s, ss1() As String
        s = ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(15)
        ss1 = Split(s, ",")
        Dim i, j, o, q, w As Integer
        For o = 0 To ds.Tables("zhishilist").Rows.Count - 1
            w = 0
            ' Column 15 needs at least as many comma entries as kaoshilist has rows, since j
            ' indexes ss1 by exam row.
            For j = 0 To ds.Tables("kaoshilist").Rows.Count - 1
                s = ss1(j)
                Dim ss() As String
                If ss1(j) <> "无" Then    '不为无则判断是否包含知识点
                    ss = Split(s, ";")                 '将自己的存入数组中
                    For i = 0 To ss.Length - 1         '遍历数组
                        If ss(i) = ds.Tables("zhishilist").Rows(o).Item(3) Then     '如果该知识点，在该考试中能获取到，则值加一
                            w += 1
                            ' Exit For counts a point at most once per exam.
                            Exit For
                        End If
                    Next
                End If
            Next
            If w <> 0 Then
                list2zhishiname.Items.Add(ds.Tables("zhishilist").Rows(o).Item(0))
                list2zhishicount.Items.Add(w)
            End If
        Next
        ' The label shows the item count of lstlishcount, not of the lists filled here.
        lbllishisum.Text = "共" & lstlishcount.Items.Count & "条记录"
    End Sub
    ''' <summary>
    ''' Sets kg to 0 when any student row in the class has '否' at the character of column 3 that
    ''' matches the selected list1list position (Mid is 1-based, so selection 2 reads the third
    ''' character); otherwise kg is set to 1. kg keeps its old value when the mode is not 1 or
    ''' nothing is selected.
    ''' </summary>
    Private Sub kgpanduan()
        If list1list.SelectedIndex <> -1 And comgongneng.SelectedIndex = 1 Then
            For j = 0 To ds.Tables(listbanji.Text).Rows.Count - 1    '如果不是加载状态，并且选择了该方法，则判断是否存在，不存在则弹出对话框
                If Mid(ds.Tables(listbanji.Text).Rows(j).Item(3), list1list.SelectedIndex + 1, 1) = "否" Then
                    kg = 0
                    Exit Sub
                End If
            Next
            kg = 1
        End If
    End Sub
    Private Sub banjiload()

        cmd.CommandText = "select 表名 from list where 分科标志=" & bytefenke
        Dim reader As OleDbDataReader = cmd.ExecuteReader
        Dim n As Integer = 0
        Dim strtables() As String
        Do While reader.Read
            ReDim Preserve strtables(n)
            strtables(n) = reader(0)
            n += 1
        Loop
        reader.Close()
        ' With no rows, strtables stays Nothing and the class list is not filled.
        If strtables Is Nothing Then Exit Sub

        ' Bubble sort by the number inside each name: Mid from position 4 with length Len - 5
        ' drops the first three and last two characters, so a 7-character name with '12' at
        ' positions 4–5 sorts as 12 and 9 comes before 10.
        For j = 1 To strtables.Length - 1
            For i = 0 To strtables.Length - 1 - j
                If Val(Mid(strtables(i), 4, Len(strtables(i)) - 5)) > Val(Mid(strtables(i + 1), 4, Len(strtables(i + 1)) - 5)) Then
                    Dim temp As String = strtables(i)
                    strtables(i) = strtables(i + 1)
                    strtables(i + 1) = temp
                End If
            Next
        Next
        For i = 0 To strtables.Length - 1
            listbanji.Items.Add(strtables(i))
        Next
        ' Selecting the first class gives listbanji.Text a table name for the lookups in ds.
        If listbanji.Items.Count <> 0 Then listbanji.SelectedIndex = 0
    End Sub

End Class
