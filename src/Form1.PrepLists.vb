' Runs the everyday-problems form for one subject. On load it reads several tables into the shared
' DataSet ds, all through the single OleDb command cmd and adapter da: the subject's homework,
' test and knowledge-point tables, the test names, the users, and one student table per class. The
' combo com1addlist picks which of the three name lists list1list shows. Adding or changing a name
' writes to the database first, then mirrors the change into the matching DataTable row and list
' item, so list position and row index stay equal. Selecting a test ticks its linked knowledge
' points in chk1zhishilist, whose items share the row order of zhishilist, and typed index codes
' jump through that list.
Option Strict Off
Option Explicit On
Imports System
Imports System.Data.OleDb
Imports System.Data
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " 平时作业统计 "
#Region " 全局变量 "
#End Region
#Region " 窗体 "
    ''' <summary>
    ''' Runs when the form opens. Every subject query filters on the shared flag bytefenke, so only
    ''' this subject's rows reach ds. The tables are stored under fixed names, and the later
    ''' handlers look them up by those names.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmd.Connection = con
        cmd.CommandType = CommandType.Text
        Me.Text = "日常问题——（" & strfenke & "）"
        '----加载列表----
        cmd.CommandText = "select * from list where 分科标志=" & bytefenke
        ' da.SelectCommand now refers to cmd itself, so each later fill only needs new
        ' CommandText; the fills that skip this assignment still run the current query.
        da.SelectCommand = cmd
        da.Fill(ds, "list")
        '---加载list1作业
        cmd.CommandText = "select * from zuoyelist where 分科标志=" & bytefenke & " order by 排序"
        da.SelectCommand = cmd
        da.Fill(ds, "zuoyelist")
        '---加载list2考试
        cmd.CommandText = "select * from kaoshilist where 分科标志=" & bytefenke & " order by 排序"
        da.SelectCommand = cmd
        da.Fill(ds, "kaoshilist")
        '---加载知识点列表
        cmd.CommandText = "select * from zhishilist where 分科标志=" & bytefenke & " order by 大写"
        da.SelectCommand = cmd
        da.Fill(ds, "zhishilist")
        ' dv1 gets the knowledge-point table as its source, and chk1zhishilist is filled in the
        ' same row order (sorted by 大写). Later handlers rely on this when they use a row index as
        ' a check-list index.
        dv1.Table = ds.Tables("zhishilist")
        For i = 0 To ds.Tables("zhishilist").Rows.Count - 1
            chk1zhishilist.Items.Add(ds.Tables("zhishilist").Rows(i).Item(0))
        Next
        ' The search-box handlers only act while chk1zhishilist has a selection, so the first item
        ' is selected here.
        If chk1zhishilist.Items.Count <> 0 Then
            chk1zhishilist.SelectedIndex = 0
        End If
        '----装入测试人员名单
        cmd.CommandText = "select * from userinfo"
        da.SelectCommand = cmd
        da.Fill(ds, "userinfo")
        '-----装入测试成绩
        cmd.CommandText = "select * from kaoshiname where 分科标志=" & bytefenke & " order by 排序"
        ' da already uses cmd, so the new CommandText is what this fill runs.
        da.Fill(ds, "kaoshiname")
        For j As Integer = 0 To ds.Tables("kaoshiname").Rows.Count - 1
            list2kaoshichengji.Items.Add(ds.Tables("kaoshiname").Rows(j).Item(0))
        Next
        '----将全部人员名单装入对应列表
        Dim dtlist As New DataTable
        dtlist = ds.Tables("list")
        ' isviewall picks the students: 0 loads rows with 在校='是', 1 loads rows with 在校='否', and 2
        ' loads every row.
        Select Case isviewall
            Case 0
                For i = 0 To dtlist.Rows.Count - 1
                    cmd.CommandText = "select * from " & dtlist.Rows(i).Item(0) & " where 在校='是' ORDER BY 大写"
                    da.Fill(ds, dtlist.Rows(i).Item(0))
                Next
            Case 1
                For i = 0 To dtlist.Rows.Count - 1
                    cmd.CommandText = "select * from " & dtlist.Rows(i).Item(0) & " where 在校='否' ORDER BY 大写"
                    da.Fill(ds, dtlist.Rows(i).Item(0))
                Next
            Case 2
                For i = 0 To dtlist.Rows.Count - 1
                    cmd.CommandText = "select * from " & dtlist.Rows(i).Item(0) & " ORDER BY 大写"
                    da.Fill(ds, dtlist.Rows(i).Item(0))
                Next
        End Select
        banjiload()
        ' When the index changes, this raises com1addlist_SelectedIndexChanged, which fills
        ' list1list with the homework names and selects the last one.
        com1addlist.SelectedIndex = 0
        listbanji.Focus()
        comgongneng.SelectedIndex = 1
        TabControl1.SelectedIndex = 1
    End Sub
    Private Sub cmd1qiehuan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1qiehuan.Click
        Me.Close()
    End Sub
    '---窗体关闭
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmmain.jianyansub()
        frmmain.平时问题记录ToolStripMenuItem.Enabled = True '当子窗体关闭才重新使能
    End Sub
#End Region
#Region " 对列表中内容进行添加修改操作 1 "
    ''' <summary>
    ''' Rebuilds list1list from column 0 of the table the combo selects: 0 homework, 1 tests, 2
    ''' knowledge points. Exactly one of the three edit groups is enabled. The note box shows for
    ''' homework and tests, and the knowledge-point box shows only for tests.
    ''' </summary>
    Private Sub com1addlist_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles com1addlist.SelectedIndexChanged
        list1list.Items.Clear()
        Select Case com1addlist.SelectedIndex
            Case 0 '作业
                For i = 0 To ds.Tables("zuoyelist").Rows.Count - 1
                    list1list.Items.Add(ds.Tables("zuoyelist").Rows(i).Item(0))
                Next
                grpzuoyebeizhu.Visible = True
                grpzhishirudang.Visible = False
                grp1about1.Enabled = True
                grp1about2.Enabled = False
                grp1about3.Enabled = False
            Case 1 '考试
                For i = 0 To ds.Tables("kaoshilist").Rows.Count - 1
                    list1list.Items.Add(ds.Tables("kaoshilist").Rows(i).Item(0))
                Next
                grpzuoyebeizhu.Visible = True
                grpzhishirudang.Visible = True
                grp1about1.Enabled = False
                grp1about2.Enabled = True
                grp1about3.Enabled = False
            Case 2 '知识点
                For i = 0 To ds.Tables("zhishilist").Rows.Count - 1
                    list1list.Items.Add(ds.Tables("zhishilist").Rows(i).Item(0))
                Next
                grpzuoyebeizhu.Visible = False
                grpzhishirudang.Visible = False
                grp1about1.Enabled = False
                grp1about2.Enabled = False
                grp1about3.Enabled = True
        End Select
        '在列表中默认选中最后一个
        If list1list.Items.Count <> 0 Then
            ' Selecting the last entry raises list1list_SelectedIndexChanged, which loads that
            ' entry's note.
            list1list.SelectedIndex = list1list.Items.Count - 1
        End If
        Label12.Text = "共有" & list1list.Items.Count & "条记录"
        txtquery.Text = "" '每次重新导入后清空查询内容
    End Sub
    '添加
    Private Sub cmd1add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1add.Click
        ' Line breaks are removed first so the stored name stays on one line and the checks below
        ' see that name. Enter in the box adds one: vbCrLf on Windows, vbLf under Mono.
        txt1list.Text = Replace(Replace(txt1list.Text, vbCrLf, ""), vbLf, "")
        ' The duplicate check compares the trimmed text only with the names in the current list,
        ' so the same name may still exist in one of the other two lists.
        If txt1list.Text <> "" Then
            For i = 0 To list1list.Items.Count - 1
                If Trim(txt1list.Text) = list1list.Items(i) Then
                    MsgBox("该名称已经存在，请重新输入！", vbInformation, "提醒")
                    txt1list.Text = ""
                    txt1list.Focus()
                    Exit Sub
                End If
            Next
            Select Case com1addlist.SelectedIndex
                Case 0 '作业列表
                    ' The second value is the 排序 sort number, set to the current item count. For
                    ' example, with 3 names listed the new one gets 3, which is the index it will
                    ' have in list1list. The in-memory row is built before list1list.Items.Add, so
                    ' it gets the same number.
                    cmd.CommandText = "insert into zuoyelist " & "values(?," & list1list.Items.Count & ",''," & bytefenke & ")"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("?", Trim(txt1list.Text))
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                    Dim dr1 As DataRow
                    dr1 = ds.Tables("zuoyelist").NewRow
                    dr1.Item(0) = Trim(txt1list.Text)
                    dr1.Item(1) = list1list.Items.Count
                    dr1.Item(2) = ""
                    dr1.Item(3) = bytefenke
                    ds.Tables("zuoyelist").Rows.Add(dr1)
                    list1list.Items.Add(Trim(txt1list.Text))
                    txtzuoyebeizhu.Text = ""
                Case 1 '考试列表
                    ' A new test starts with '无' in its third column, the marker for no linked
                    ' knowledge points that list1list_SelectedIndexChanged checks. The note box
                    ' text goes into the fifth column.
                    cmd.CommandText = "insert into kaoshilist " & "values(?," & list1list.Items.Count & ",'无'," & bytefenke & ",?)"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("?", Trim(txt1list.Text))
                    cmd.Parameters.AddWithValue("?", txtzuoyebeizhu.Text)
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                    Dim dr2 As DataRow
                    dr2 = ds.Tables("kaoshilist").NewRow
                    dr2.Item(0) = Trim(txt1list.Text)
                    dr2.Item(1) = list1list.Items.Count
                    dr2.Item(2) = "无"
                    dr2.Item(3) = bytefenke
                    dr2.Item(4) = txtzuoyebeizhu.Text
                    ds.Tables("kaoshilist").Rows.Add(dr2)
                    list1list.Items.Add(Trim(txt1list.Text))
                Case 2 '知识点列表
                    ' A knowledge point stores its name, 0, the IndexCode of the name (what
                    ' txt1zhishi searches), the sort number and the subject flag. It is also
                    ' appended to chk1zhishilist so its index matches the new DataTable row. In
                    ' this session it sits at the end rather than in 大写 order.
                    cmd.CommandText = "insert into zhishilist " & "values(?,0,?," & list1list.Items.Count & "," & bytefenke & ")"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("?", Trim(txt1list.Text))
                    cmd.Parameters.AddWithValue("?", IndexCode(Trim(txt1list.Text)))
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                    Dim dr3 As DataRow
                    dr3 = ds.Tables("zhishilist").NewRow
                    dr3.Item(0) = Trim(txt1list.Text)
                    dr3.Item(1) = 0
                    dr3.Item(2) = IndexCode(Trim(txt1list.Text))
                    dr3.Item(3) = list1list.Items.Count
                    dr3.Item(4) = bytefenke
                    ds.Tables("zhishilist").Rows.Add(dr3)
                    list1list.Items.Add(Trim(txt1list.Text))
                    chk1zhishilist.Items.Add(Trim(txt1list.Text))
            End Select
            If list1list.Items.Count <> 0 Then
                ' ClearSelected drops any other selected items, so only the new entry ends up
                ' selected.
                list1list.ClearSelected()
                list1list.SelectedIndex = list1list.Items.Count - 1
            End If
            Label12.Text = "共有" & list1list.Items.Count & "条记录"
            txt1list.Text = ""
            txt1list.Focus()
        Else
            MsgBox("请输入你要添加的内容！", vbInformation, "提醒")
            Exit Sub
        End If
    End Sub

    '修改
    Private Sub cmd1alter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1alter.Click
        txt1list.Text = Replace(Replace(txt1list.Text, vbCrLf, ""), vbLf, "")
        If list1list.SelectedIndex <> -1 And txt1list.Text <> "" Then
            For i = 0 To list1list.Items.Count - 1
                ' The entry being changed may keep its own name, so that only its note changes.
                If Trim(txt1list.Text) = list1list.Items(i) And i <> list1list.SelectedIndex Then
                    MsgBox("该名称已经存在，请重新输入！", vbInformation, "提醒")
                    txt1list.Text = ""
                    txt1list.Focus()
                    Exit Sub
                End If
            Next
            Select Case com1addlist.SelectedIndex
                Case 0 '作业列表
                    ' For homework and tests, the selected index serves as the 排序 value in the
                    ' WHERE clause. This matches because those lists were loaded ordered by 排序,
                    ' and new rows get a 排序 equal to their position.
                    oldzuoyeindex = list1list.SelectedIndex
                    cmd.CommandText = "update zuoyelist set 名称=?,备注=? where 排序=" & oldzuoyeindex & " and 分科标志=" & bytefenke
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("?", Trim(txt1list.Text))
                    cmd.Parameters.AddWithValue("?", txtzuoyebeizhu.Text)
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                    ds.Tables("zuoyelist").Rows(oldzuoyeindex).Item(0) = Trim(txt1list.Text)
                    ds.Tables("zuoyelist").Rows(oldzuoyeindex).Item(2) = txtzuoyebeizhu.Text
                    list1list.Items(oldzuoyeindex) = Trim(txt1list.Text)
                    list1list.SelectedIndex = oldzuoyeindex
                Case 1 '考试列表
                    oldzuoyeindex = list1list.SelectedIndex
                    cmd.CommandText = "update kaoshilist set 名称=?,备注=? where 排序=" & oldzuoyeindex & " and 分科标志=" & bytefenke
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("?", Trim(txt1list.Text))
                    cmd.Parameters.AddWithValue("?", txtzuoyebeizhu.Text)
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                    ds.Tables("kaoshilist").Rows(oldzuoyeindex).Item(0) = Trim(txt1list.Text)
                    ds.Tables("kaoshilist").Rows(oldzuoyeindex).Item(4) = txtzuoyebeizhu.Text
                    list1list.Items(oldzuoyeindex) = Trim(txt1list.Text)
                    list1list.SelectedIndex = oldzuoyeindex
                Case 2 '知识点列表
                    oldzuoyeindex = list1list.SelectedIndex
                    ' Knowledge points are listed by 大写, so a list position is not a sort number;
                    ' the WHERE clause reads 排序 from column 3 of the row at that position instead.
                    ' The index code is recomputed so the search keeps matching the new name.
                    cmd.CommandText = "update zhishilist set 知识点=?,大写=? where 排序=" & ds.Tables("zhishilist").Rows(oldzuoyeindex).Item(3) & " and 分科标志=" & bytefenke
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("?", Trim(txt1list.Text))
                    cmd.Parameters.AddWithValue("?", IndexCode(Trim(txt1list.Text)))
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                    ds.Tables("zhishilist").Rows(oldzuoyeindex).Item(0) = Trim(txt1list.Text)
                    ds.Tables("zhishilist").Rows(oldzuoyeindex).Item(2) = IndexCode(Trim(txt1list.Text))
                    list1list.Items(oldzuoyeindex) = Trim(txt1list.Text)
                    list1list.SelectedIndex = oldzuoyeindex
                    ' chk1zhishilist holds the same rows in the same order, so the same index
                    ' renames the matching check item.
                    chk1zhishilist.Items(list1list.SelectedIndex) = Trim(txt1list.Text)
            End Select
            txt1list.Text = ""
            txt1list.Focus()
        Else
            MsgBox("请保证你已选择且输入了修改后的内容！", vbInformation, "提醒")
            Exit Sub
        End If
    End Sub

    Private Sub txt1list_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt1list.KeyUp
        ' Enter calls the add handler; changing an existing entry goes through the alter button.
        If e.KeyCode = Keys.Enter Then cmd1add_Click(sender, e)
    End Sub
    '点击修改，在第一个选项卡中进行修改，不在其他三个选项卡中修改
    Private Sub list1list_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles list1list.DoubleClick
        ' Copies the selected name into the edit box with the caret at its end, ready for
        ' cmd1alter_Click.
        If list1list.SelectedIndex <> -1 Then
            txt1list.Text = list1list.Text
            txt1list.Focus()
            txt1list.SelectionStart = Len(txt1list.Text)
        End If
    End Sub
#End Region
#Region " 对列表中内容进行添加修改操作 2 "
    Private Sub list1list_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles list1list.SelectedIndexChanged
        If list1list.SelectedIndex <> -1 Then
            '-----作业记录部分-----
            If comgongneng.Text = "作业交送" And com1addlist.Text = "作业名称列表" Or comgongneng.Text = "试卷错误" And com1addlist.Text = "测试名称列表" Then
                ' A name is only taken when exactly one entry is selected; with several selected,
                ' the name box gets a placeholder.
                If list1list.SelectedIndices.Count = 1 Then
                    txtname.Text = list1list.Text
                    listjiaozuoye.Items.Clear()
                    Label11.Text = "已交作业学生人数为：" & listjiaozuoye.Items.Count & "人"
                    kg = 0
                    ' Selects the first entry in listlishi whose text equals the chosen name.
                    For i = 0 To listlishi.Items.Count - 1
                        If listlishi.Items(i) = txtname.Text Then
                            listlishi.SelectedIndex = i
                            Exit For
                        End If
                    Next
                Else
                    txtname.Text = "未选择任何名称"
                End If
            End If
            cmdjia.Enabled = True
            '----考试记录部分----
            If com1addlist.SelectedIndex = 1 Then
                ' Column 2 of a test row holds either '无' or the comma-separated 排序 numbers of its
                ' knowledge points. For example, "3,7" ticks the check items whose rows have 3 and
                ' 7 in column 3. The row index doubles as the check-list index because both share
                ' one order.
                If ds.Tables("kaoshilist").Rows(list1list.SelectedIndex).Item(2) <> "无" Then
                    For i = 0 To chk1zhishilist.Items.Count - 1
                        chk1zhishilist.SetItemChecked(i, False)
                    Next
                    opt1yes.Checked = True '设置为有知识点命中
                    Dim strzhishi As String
                    Dim zhishiArray() As String

                    strzhishi = ds.Tables("kaoshilist").Rows(list1list.SelectedIndex).Item(2)
                    zhishiArray = Split(strzhishi, ",")
                    ' The split numbers are kept in oldrecord; with no links, oldrecord becomes a
                    ' one-item array holding '无'.
                    oldrecord = zhishiArray
                    For j = 0 To zhishiArray.Length - 1
                        '----获取Checked选项目
                        For i = 0 To ds.Tables("zhishilist").Rows.Count - 1
                            If Val(zhishiArray(j)) = ds.Tables("zhishilist").Rows(i).Item(3) Then
                                chk1zhishilist.SetItemChecked(i, True)
                                Exit For
                            End If
                        Next
                    Next
                Else
                    For i = 0 To chk1zhishilist.Items.Count - 1
                        chk1zhishilist.SetItemChecked(i, False)
                    Next
                    optno.Checked = True
                    ReDim oldrecord(0)
                    oldrecord(0) = "无"
                End If
            End If
            kgpanduan()
            dancilishifresh()
            If com1addlist.SelectedIndex = 0 Then
                ' The note comes from column 2 for homework and column 4 for tests; knowledge
                ' points have no note.
                txtzuoyebeizhu.Text = ds.Tables("zuoyelist").Rows(list1list.SelectedIndex).Item(2)
            ElseIf com1addlist.SelectedIndex = 1 Then
                txtzuoyebeizhu.Text = ds.Tables("kaoshilist").Rows(list1list.SelectedIndex).Item(4)
            End If
        End If
    End Sub
#End Region
#Region " 对知识点列表中的内容进行查询 "
    ''' <summary>
    ''' Searches by index code as the user types. The first row whose column 2 starts with the typed
    ''' text, ignoring case, is selected and scrolled to the top; for example, "ab" jumps to the
    ''' first code beginning with "AB". Text ending in a space is skipped because Space ticks an
    ''' item in txt1zhishi_KeyUp, and empty text is skipped too.
    ''' </summary>
    Private Sub txt1zhishi_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1zhishi.TextChanged
        If chk1zhishilist.SelectedIndex <> -1 And Microsoft.VisualBasic.Right(txt1zhishi.Text, 1) <> " " And txt1zhishi.Text <> "" Then
            For i = 0 To ds.Tables("zhishilist").Rows.Count - 1
                If UCase(txt1zhishi.Text) = UCase(Microsoft.VisualBasic.Left(ds.Tables("zhishilist").Rows(i).Item(2), Len(txt1zhishi.Text))) Then
                    chk1zhishilist.SelectedIndex = i
                    chk1zhishilist.TopIndex = i
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Lets the search box steer the check list: Down and Up move the selection without running
    ''' past either end, and Space toggles the selected item's tick.
    ''' </summary>
    Private Sub txt1zhishi_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt1zhishi.KeyUp
        If chk1zhishilist.SelectedIndex <> -1 Then
            If e.KeyCode = Keys.Down Then
                If chk1zhishilist.SelectedIndex <> chk1zhishilist.Items.Count - 1 Then
                    chk1zhishilist.SelectedIndex += 1
                End If
            ElseIf e.KeyCode = Keys.Up Then
                If chk1zhishilist.SelectedIndex <> 0 Then
                    chk1zhishilist.SelectedIndex -= 1
                    ' After Up, the caret goes back to the end of the typed text.
                    txt1zhishi.SelectionStart = Len(txt1zhishi.Text)
                End If
            ElseIf e.KeyCode = Keys.Space Then
                If chk1zhishilist.SelectedIndex <> -1 Then
                    chk1zhishilist.SetItemChecked(chk1zhishilist.SelectedIndex, Not (chk1zhishilist.GetItemChecked(chk1zhishilist.SelectedIndex)))
                    ' Clearing the text starts the next search fresh; the TextChanged event this
                    ' raises does nothing on empty text.
                    txt1zhishi.Text = ""
                End If
            End If
        End If
    End Sub
#End Region
#End Region
End Class
