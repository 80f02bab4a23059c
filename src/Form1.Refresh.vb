' Refreshes the form's per-student and per-class views from the in-memory DataSet ds. In ds, the
' table named by the selected class (listbanji) holds one row per student: the name is in column
' 0, several columns hold counts, and flag strings mark items by position, so their i-th character
' refers to row i-1 of kaoshilist or zuoyelist. The function combo comgongneng decides which
' columns are read, by its text in listfresh and listclear and by its index in dancilishifresh and
' lishisum. fenshufresh instead queries the database through the shared command cmd, once per exam
' table. The results go into list boxes and into form-level fields such as lishistring,
' nochulistring, listlishisum and nolist.
Imports SkinH_CS
Imports System.Data.OleDb
Imports System.Management
Imports Excel = Microsoft.Office.Interop.Excel
Imports JRO     'Microsoft Office 14.0 > 高级编程 > Microsoft JRO 6.0 库
Imports System.Math
Imports System.Security.Cryptography
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Requires a selected student, because listxuesheng.SelectedIndex is used directly as the row
    ''' index in the class table; the list must therefore be in the same order as the table's rows.
    ''' Column 12 is loaded into RichTextBox1 at the end whatever the function is.
    ''' </summary>
    Private Sub listfresh()
        '刷新3个list内容
        Dim i As Int32
        Select Case comgongneng.Text
            Case "日常谈话"
                ' The caret is then moved past the last character so the box shows the end of the
                ' loaded text.
                RichTextBox2.Text = ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(13)
                RichTextBox2.SelectionStart = Len(RichTextBox2.Text)
                Label18.Text = "共" & ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(2) & "条记录"
            Case "试卷错误"
                listlishi.Items.Clear()
                listweichuli.Items.Clear()
                lishistring = ""
                nochulistring = ""
                ' Position i of column 5 (history) and column 6 (unhandled) flags exam row i-1. A
                ' 否 adds that exam to the list and adds its 1-based number to a comma string, so
                ' flags 是否否 with three exams give lishistring 2,3. Mid returns an empty string
                ' past the end, so a shorter flag string counts its missing positions as
                ' unflagged.
                For i = 1 To ds.Tables("kaoshilist").Rows.Count
                    If Mid(ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(5), i, 1) = "否" Then
                        listlishi.Items.Add(ds.Tables("kaoshilist").Rows(i - 1).Item(0))
                        lishistring = lishistring & i.ToString & ","
                    End If
                    If Mid(ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(6), i, 1) = "否" Then
                        listweichuli.Items.Add(ds.Tables("kaoshilist").Rows(i - 1).Item(0))
                        nochulistring = nochulistring & i.ToString & ","
                    End If
                Next
                ' Drops the trailing comma left by the loop; it is skipped when nothing matched,
                ' since Len - 1 would then be negative.
                If lishistring <> "" Then
                    lishistring = Microsoft.VisualBasic.Left(lishistring, Len(lishistring) - 1)
                End If
                If nochulistring <> "" Then
                    nochulistring = Microsoft.VisualBasic.Left(nochulistring, Len(nochulistring) - 1)
                End If

                Label3.Text = "历史问题次数为：" & listlishi.Items.Count & "次"
                Label4.Text = "问题未处理次数为：" & listweichuli.Items.Count & "次"
                ' Preselects the last unhandled entry.
                If listweichuli.Items.Count <> 0 Then
                    listweichuli.SelectedIndex = listweichuli.Items.Count - 1
                End If
                If listlishi.Items.Count <> 0 Then
                    ' Prefers the history entry whose text equals txtname; if none matches, the
                    ' last entry is chosen once the loop reaches it.
                    For i = 0 To listlishi.Items.Count - 1
                        If listlishi.Items(i) = txtname.Text Then
                            listlishi.SelectedIndex = i
                            Exit For
                        Else
                            If i = listlishi.Items.Count - 1 Then
                                listlishi.SelectedIndex = listlishi.Items.Count - 1
                            End If
                        End If
                    Next
                Else
                    ' With no history there is nothing to select, so chk2listdangqian is emptied
                    ' here directly.
                    chk2listdangqian.Items.Clear()
                End If
            Case "作业交送"
                listlishi.Items.Clear()
                listweichuli.Items.Clear()
                lishistring = ""
                nochulistring = ""
                ' Same scan as the exam case but over zuoyelist with columns 3 and 4; unlike that
                ' case, no history entry is preselected.
                For i = 1 To ds.Tables("zuoyelist").Rows.Count
                    If Mid(ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(3), i, 1) = "否" Then
                        listlishi.Items.Add(ds.Tables("zuoyelist").Rows(i - 1).Item(0))
                        lishistring = lishistring & i.ToString & ","
                    End If
                    If Mid(ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(4), i, 1) = "否" Then
                        listweichuli.Items.Add(ds.Tables("zuoyelist").Rows(i - 1).Item(0))
                        nochulistring = nochulistring & i.ToString & ","
                    End If
                Next
                If lishistring <> "" Then
                    lishistring = Microsoft.VisualBasic.Left(lishistring, Len(lishistring) - 1)
                End If
                If nochulistring <> "" Then
                    nochulistring = Microsoft.VisualBasic.Left(nochulistring, Len(nochulistring) - 1)
                End If

                Label3.Text = "历史问题次数为：" & listlishi.Items.Count & "次"
                Label4.Text = "问题未处理次数为：" & listweichuli.Items.Count & "次"
                If listweichuli.Items.Count <> 0 Then
                    listweichuli.SelectedIndex = listweichuli.Items.Count - 1
                End If
        End Select
        RichTextBox1.Text = ds.Tables(listbanji.Text).Rows(listxuesheng.SelectedIndex).Item(12)
        RichTextBox1.SelectionStart = Len(RichTextBox1.Text)
    End Sub
    ''' <summary>
    ''' Builds one line per exam table listed in kaoshiname: the student's score padded to seven
    ''' characters, then the class rank. The table name is concatenated into the SQL because a
    ''' parameter cannot stand for a table. Class and name go through ? placeholders, which OleDb
    ''' binds in the order they were added, so the two AddWithValue calls must stay in this order.
    ''' </summary>
    Private Sub fenshufresh()
        Dim i As Int32
        Dim fsvalue As Object
        Dim bjpm As Int32
        list2kaoshifenshu.Items.Clear()
        For i = 0 To ds.Tables("kaoshiname").Rows.Count - 1
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("班级", listbanji.Text)
            cmd.Parameters.AddWithValue("姓名", listxuesheng.Text)
            cmd.CommandText = "select 分数 from " & ds.Tables("kaoshiname").Rows(i).Item(0) & " where 班级=? and 姓名=?"
            fsvalue = cmd.ExecuteScalar
            ' ExecuteScalar gives Nothing when no row matches, so the student is shown as not
            ' found and the rank query is skipped.
            If fsvalue Is Nothing Then
                fsvalue = "未查到"
                list2kaoshifenshu.Items.Add(fsvalue)
            Else
                ' Reuses the class and name parameters still on cmd from the score query.
                cmd.CommandText = "select 班级排名 from " & ds.Tables("kaoshiname").Rows(i).Item(0) & " where 班级=? and 姓名=?"
                bjpm = cmd.ExecuteScalar
                ' Pads to width 7, so score 95 gets five spaces before the rank; a score text
                ' longer than seven characters gives Space a negative count, which throws.
                list2kaoshifenshu.Items.Add(fsvalue.ToString & Space(7 - Len(fsvalue.ToString)) & bjpm.ToString)
            End If
        Next
        ' Clears the parameters so later commands on the shared cmd do not carry these two values.
        cmd.Parameters.Clear()
    End Sub
    ''' <summary>
    ''' Clears only the controls of the current function: the talk text box for 日常谈话, and the name
    ''' box and three lists for anything else.
    ''' </summary>
    Private Sub listclear()
        Select Case comgongneng.Text
            Case "日常谈话"
                RichTextBox2.Text = ""
            Case Else
                txtname.Text = ""
                listweichuli.Items.Clear()
                listlishi.Items.Clear()
                listnozuoye.Items.Clear()
        End Select
    End Sub
    ''' <summary>
    ''' For the item selected in list1list, lists the students who ever had it flagged (list2danci),
    ''' those who still do (listdancino) and those who have since cleared it (listdanciyes). The
    ''' function index is shifted by one: index 1 reads columns 3 and 4, the columns listfresh uses
    ''' for 作业交送, and index 2 reads columns 5 and 6. Any other index leaves all three lists empty.
    ''' </summary>
    Private Sub dancilishifresh()
        Dim i, j As Int32
        Dim temstring As String
        Dim xh As Int32
        If list1list.SelectedIndex <> -1 Then
            list2danci.Items.Clear()
            listdancino.Items.Clear()
            listdanciyes.Items.Clear()
            Select Case comgongneng.SelectedIndex - 1
                Case 0
                    For xh = 0 To ds.Tables(listbanji.Text).Rows.Count - 1
                        temstring = ds.Tables(listbanji.Text).Rows(xh).Item(3)
                        If Mid(temstring, list1list.SelectedIndex + 1, 1) = "否" Then
                            list2danci.Items.Add(ds.Tables(listbanji.Text).Rows(xh).Item(0))
                        End If
                        temstring = ds.Tables(listbanji.Text).Rows(xh).Item(4)
                        If Mid(temstring, list1list.SelectedIndex + 1, 1) = "否" Then
                            listdancino.Items.Add(ds.Tables(listbanji.Text).Rows(xh).Item(0))
                        End If
                    Next
                Case 1
                    For xh = 0 To ds.Tables(listbanji.Text).Rows.Count - 1
                        temstring = ds.Tables(listbanji.Text).Rows(xh).Item(5)
                        If Mid(temstring, list1list.SelectedIndex + 1, 1) = "否" Then
                            list2danci.Items.Add(ds.Tables(listbanji.Text).Rows(xh).Item(0))
                        End If
                        temstring = ds.Tables(listbanji.Text).Rows(xh).Item(6)
                        If Mid(temstring, list1list.SelectedIndex + 1, 1) = "否" Then
                            listdancino.Items.Add(ds.Tables(listbanji.Text).Rows(xh).Item(0))
                        End If
                    Next
            End Select
            ' Computes history minus still-open; when the inner loop finds no match it ends with j
            ' equal to Count. For history {A, B} and open {B}, A runs j to 1 = Count and is added,
            ' while B stops at j = 0 and is not.
            For i = 0 To list2danci.Items.Count - 1
                For j = 0 To listdancino.Items.Count - 1
                    If listdancino.Items(j) = list2danci.Items(i) Then
                        Exit For
                    End If
                Next

                If j = listdancino.Items.Count Then
                    listdanciyes.Items.Add(list2danci.Items(i))
                End If

            Next
            Label6.Text = "历史总计" & list2danci.Items.Count & "人"
            lbldancino.Text = "仍未完成：" & listdancino.Items.Count & "人"
            lbldanciyes.Text = "已补交：" & listdanciyes.Items.Count & "人"
        End If
    End Sub
    ''' <summary>
    ''' Ranks students by a count column of the shared DataView dv, which stays filtered and sorted
    ''' afterwards. For the exam and homework functions it then ranks them again from the class
    ''' table into listnozuoye.
    ''' </summary>
    Private Sub lishisum()
        Dim i As Int32
        Dim j, spnumber As Byte '统计人名的总字节数
        Dim k, spacenumber As Byte
        Dim kflsvalue() As Byte
        lstlishcount.Items.Clear()
        Select Case comgongneng.SelectedIndex
            Case 0
                dv.RowFilter = "随机抽查<>0"
                dv.Sort = "随机抽查 desc"
                For i = 0 To dv.Count - 1
                    spnumber = 0
                    ' Measures the name's display width: characters whose Asc is 0 to 255 count
                    ' one column and others count two. A two-character Chinese name therefore
                    ' counts 4 and gets 5 spaces to reach column 9. A name wider than 9 columns
                    ' gives Space a negative count and throws.
                    For j = 1 To Len(dv.Item(i).Item(0))
                        If Asc(Mid(dv.Item(i).Item(0), j, 1)) >= 0 And Asc(Mid(dv.Item(i).Item(0), j, 1)) <= 255 Then
                            spnumber = spnumber + 1
                        Else
                            spnumber = spnumber + 2
                        End If
                    Next
                    lstlishcount.Items.Add(dv.Item(i).Item(0) & Space(9 - spnumber) & dv.Item(i).Item(2))
                    ' listlishisum keeps the names in the same order as lstlishcount, so a list
                    ' index maps back to a name.
                    ReDim Preserve listlishisum(i)
                    listlishisum(i) = dv.Item(i).Item(0)

                Next
            Case 1
                ' Same as case 0 but filters and ranks on the homework count and shows column 8.
                dv.RowFilter = "作业历史未完成次数<>0"
                dv.Sort = "作业历史未完成次数 desc"
                For i = 0 To dv.Count - 1
                    spnumber = 0
                    For j = 1 To Len(dv.Item(i).Item(0))
                        If Asc(Mid(dv.Item(i).Item(0), j, 1)) >= 0 And Asc(Mid(dv.Item(i).Item(0), j, 1)) <= 255 Then
                            spnumber = spnumber + 1
                        Else
                            spnumber = spnumber + 2
                        End If
                    Next
                    lstlishcount.Items.Add(dv.Item(i).Item(0) & Space(9 - spnumber) & dv.Item(i).Item(8))
                    ReDim Preserve listlishisum(i)
                    listlishisum(i) = dv.Item(i).Item(0)
                Next
            Case 2
                ' Same again for the exam count, showing column 10.
                dv.RowFilter = "试卷历史有问题次数<>0"
                dv.Sort = "试卷历史有问题次数 desc"
                For i = 0 To dv.Count - 1
                    spnumber = 0
                    For j = 1 To Len(dv.Item(i).Item(0))
                        If Asc(Mid(dv.Item(i).Item(0), j, 1)) >= 0 And Asc(Mid(dv.Item(i).Item(0), j, 1)) <= 255 Then
                            spnumber = spnumber + 1
                        Else
                            spnumber = spnumber + 2
                        End If
                    Next
                    lstlishcount.Items.Add(dv.Item(i).Item(0) & Space(9 - spnumber) & dv.Item(i).Item(10))
                    ReDim Preserve listlishisum(i)
                    listlishisum(i) = dv.Item(i).Item(0)
                Next
        End Select
        lbllishisum.Text = "历史总计" & lstlishcount.Items.Count & "人"
        ' nolist and kflsvalue are rebuilt from index 1, keeping slot 0 free as the temporary and
        ' sentinel for the sort below. j, k and kflsvalue are Byte, so both the counts and the
        ' number of students kept must fit in a Byte.
        j = 1
        listnozuoye.Items.Clear()
        ReDim nolist(0)
        ReDim kflsvalue(0)
        Select Case comgongneng.Text
            Case "试卷错误"
                For i = 0 To ds.Tables(listbanji.Text).Rows.Count - 1
                    ' Column 11 holds the exam count, and only students with a nonzero count are
                    ' kept.
                    If ds.Tables(listbanji.Text).Rows(i).Item(11) <> 0 Then
                        ReDim Preserve nolist(j)
                        nolist(j) = ds.Tables(listbanji.Text).Rows(i).Item(0)
                        ReDim Preserve kflsvalue(j)
                        kflsvalue(j) = ds.Tables(listbanji.Text).Rows(i).Item(11)
                        j = j + 1
                    End If
                Next
                ' Insertion sort by count, descending, moving the names alongside. Slot 0 holds
                ' the value being placed, so the shift loop always stops at k = 0 without a bounds
                ' test. The strict > keeps tied students in table order; counts 3,5,5 become 5,5,3
                ' with the first 5 still first.
                For i = 2 To kflsvalue.Length - 1
                    kflsvalue(0) = kflsvalue(i)
                    nolist(0) = nolist(i)
                    k = i - 1
                    Do While kflsvalue(0) > kflsvalue(k)
                        kflsvalue(k + 1) = kflsvalue(k)
                        nolist(k + 1) = nolist(k)
                        k = k - 1
                    Loop
                    kflsvalue(k + 1) = kflsvalue(0)
                    nolist(k + 1) = nolist(0)
                Next
                ' Pads names to column 10 using the same one-or-two-column width rule as above.
                For i = 1 To nolist.Count - 1
                    spacenumber = 0
                    For j = 1 To Len(nolist(i))
                        If Asc(Mid(nolist(i), j, 1)) >= 0 And Asc(Mid(nolist(i), j, 1)) <= 255 Then
                            spacenumber = spacenumber + 1
                        Else
                            spacenumber = spacenumber + 2
                        End If
                    Next
                    listnozuoye.Items.Add(nolist(i) & Space(10 - spacenumber) & kflsvalue(i).ToString)
                Next

            Case "作业交送"
                For i = 0 To ds.Tables(listbanji.Text).Rows.Count - 1
                    ' Column 9 holds the homework count; collecting, sorting and display repeat
                    ' the exam case.
                    If ds.Tables(listbanji.Text).Rows(i).Item(9) <> 0 Then
                        ReDim Preserve nolist(j) '要在Preserve下面的循环前再次Preserve
                        nolist(j) = ds.Tables(listbanji.Text).Rows(i).Item(0)
                        ReDim Preserve kflsvalue(j)
                        kflsvalue(j) = ds.Tables(listbanji.Text).Rows(i).Item(9)
                        j = j + 1
                    End If
                Next
                For i = 2 To kflsvalue.Length - 1
                    kflsvalue(0) = kflsvalue(i)
                    nolist(0) = nolist(i)
                    k = i - 1
                    Do While kflsvalue(0) > kflsvalue(k)
                        kflsvalue(k + 1) = kflsvalue(k)
                        nolist(k + 1) = nolist(k)
                        k = k - 1
                    Loop
                    kflsvalue(k + 1) = kflsvalue(0)
                    nolist(k + 1) = nolist(0)
                Next

                For i = 1 To nolist.Count - 1
                    spacenumber = 0
                    For j = 1 To Len(nolist(i))
                        If Asc(Mid(nolist(i), j, 1)) >= 0 And Asc(Mid(nolist(i), j, 1)) <= 255 Then
                            spacenumber = spacenumber + 1
                        Else
                            spacenumber = spacenumber + 2
                        End If
                    Next
                    listnozuoye.Items.Add(nolist(i) & Space(10 - spacenumber) & kflsvalue(i).ToString)
                Next
        End Select
        ' Counts only the students with a nonzero count, and stays zero for functions other than
        ' the two handled above.
        Label7.Text = "仍未完成：" & listnozuoye.Items.Count & "人"
    End Sub

End Class
