Imports System.Data.OleDb
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

#Region "控制TAB标签页的背景色"
    ''' <summary>
    ''' Runs on every activation, so both pages pick up the form's current color again. Only pages 0
    ''' and 1 are recolored here.
    ''' </summary>
    Private Sub Form2_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        '控制TAB标签页的背景色，一定要设置TabPages的Backcolor属性，而不是Control的Backcolor。
        Me.TabControl1.TabPages(1).BackColor = Me.BackColor
        Me.TabControl1.TabPages(0).BackColor = Me.BackColor
    End Sub
#End Region
    ''' <summary>
    ''' Load fills the shared DataSet `ds` through `cmd` and `da`, which later handlers reuse. It
    ''' must set the connection first, then fill the lookup tables, then one DataTable per class and
    ''' per exam under that table's own name, and only then bind and configure the grids.
    ''' </summary>
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim k, m As Integer
        ' 0 makes the export button report that no comparison has run until a comparison sets 1 or
        ' 2.
        zongfenflag = 0
        cmd.Connection = con
        cmd.CommandType = CommandType.Text
        Me.Text = "成绩处理——（" & strfenke & "）"
        ' bytefenke is a number and is joined into the SQL text, so both lists hold only this
        ' subject's rows.
        cmd.CommandText = "select * from list where 分科标志=" & bytefenke
        da.SelectCommand = cmd
        da.Fill(ds, "list")
        cmd.CommandText = "select * from kaoshiname where 分科标志=" & bytefenke & " order by 排序"
        da.Fill(ds, "kaoshiname")
        cmd.CommandText = "select * from junfen"
        da.Fill(ds, "junfen")
        datagridjunfen.DataSource = ds.Tables("junfen")

        ' Each list row's first column names a class table. Its rows (姓名, 大写, 错误率) are cached
        ' under that same name, which is how the create and delete handlers find them later.
        For k = 0 To ds.Tables("list").Rows.Count - 1
            cmd.CommandText = "select 姓名,大写,错误率 from " & ds.Tables("list").Rows(k).Item(0) & " order by 大写"
            da.Fill(ds, ds.Tables("list").Rows(k).Item(0))
        Next
        ' Each exam name is also its table name, and its rows are cached under that name for the
        ' comparison and query code.
        For k = 0 To ds.Tables("kaoshiname").Rows.Count - 1
            cmd.CommandText = "select * from " & ds.Tables("kaoshiname").Rows(k).Item(0)
            da.Fill(ds, ds.Tables("kaoshiname").Rows(k).Item(0))
        Next
        ' Filling gaixie from chengjimodel gives the query grid its columns before any query runs.
        ' The query button later clears gaixie and refills it with exam rows.
        cmd.CommandText = "select * from chengjimodel"
        da.Fill(ds, "gaixie")
        DataGridView1.DataSource = ds.Tables("gaixie")
        ' Unlike list above, shejibanji is filled without the subject filter, so it holds every
        ' list row.
        cmd.CommandText = "select * from list"
        da.SelectCommand = cmd
        da.Fill(ds, "shejibanji")
        ' Items follow the 排序 order of the query above, so the index of an item matches its row
        ' index in ds.Tables("kaoshiname"). Rename, save and delete rely on that.
        For m = 0 To ds.Tables("kaoshiname").Rows.Count - 1
            listkaoshiname.Items.Add(ds.Tables("kaoshiname").Rows(m).Item(0))
        Next
        grpkaoshiname.Text = "考试名称：共有" & listkaoshiname.Items.Count & "条记录"
        ' The last item is selected by default. With no exams the list stays unselected and the
        ' label below says so.
        If listkaoshiname.Items.Count <> 0 Then
            listkaoshiname.SelectedIndex = listkaoshiname.Items.Count - 1
        End If
        com3yunsuan.SelectedIndex = 0
        com3like.SelectedIndex = 0
        com3shengjiang.SelectedIndex = 0
        com3string.SelectedIndex = 0
        If Me.listkaoshiname.SelectedIndex <> -1 Then
            Label10.Text = "考试名称：" & listkaoshiname.Text
        Else
            Label10.Text = "未选中任何考试名称！"
        End If
        DataGridView1.Columns("班级排名").Visible = False
        DataGridView1.Columns("查询排名").Visible = False
        DataGridView1.Columns("大写").Visible = False
        ' Freezing column 1 keeps it in view while the score columns scroll sideways.
        DataGridView1.Columns(1).Frozen = True
        ' When jy() returns 0, both export buttons stay disabled for the life of this form.
        If jy() = 0 Then
            cmd1daochu.Enabled = False
            cmd1examexport.Enabled = False
        End If
        banjiload() '加载班级统计
    End Sub
#Region "成绩处理之成绩综合表一览表部分"
    '第一个TAB的 “退出”按钮
    Private Sub cmdqiehuan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdqiehuan.Click
        ' Closing raises FormClosing below, which restores the main menu item.
        Me.Close()
    End Sub
    '关闭窗体恢复部分主菜单
    Private Sub Form2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmmain.jianyansub()
        frmmain.考试成绩处理ToolStripMenuItem.Enabled = True
    End Sub

    '考试名称要作表名：只收文字、数字、下划线和全角括号，不以数字开头
    Private Function kaoshimingcheck(ByVal name As String) As Boolean
        ' The lookahead rejects a leading ASCII digit, and the + needs at least one allowed
        ' character. "期中考试2" passes, while "2班" and "期中 考试" fail. The name is later joined into
        ' SQL as a table name.
        If System.Text.RegularExpressions.Regex.IsMatch(name, "^(?![0-9])[\p{L}\p{N}_（）]+$") Then Return True
        MsgBox("考试名称只能含文字、数字、下划线和全角括号，且不能以数字开头！", MsgBoxStyle.Exclamation, "警告")
        Return False
    End Function

    '新建考试 
    Private Sub cmd1xinjian_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1xinjian.Click
        If Trim(txt1xinjian.Text) = "" Then
            MsgBox("考试名称不能为空！", MsgBoxStyle.Exclamation, "警告")
            txt1xinjian.Focus()
            Exit Sub
        End If
        If Not kaoshimingcheck(Trim(txt1xinjian.Text)) Then Exit Sub
        Dim reader As OleDbDataReader
        ' The duplicate check has no subject filter, so a name already used in any subject is
        ' refused, and the message names that subject. At most one row is read before leaving.
        cmd.CommandText = "select fenke.分科 from kaoshiname,fenke where kaoshiname.分科标志=fenke.标志 and kaoshiname.考试名称=?"
        cmd.Parameters.AddWithValue("@name", Trim(txt1xinjian.Text))
        reader = cmd.ExecuteReader
        cmd.Parameters.Clear()
        Do While reader.Read()
            MsgBox("该考试名称已经存在！存在于分科：" & reader(0), MsgBoxStyle.Exclamation, "警告")
            reader.Close()
            txt1xinjian.Focus()
            txt1xinjian.SelectAll()
            Exit Sub
        Loop
        reader.Close()

        Dim pm As Integer
        cmd.CommandText = "select max(排序) from kaoshiname"
        ' pm becomes one past the largest 排序, or 1 for an empty table. With a maximum of 5, the
        ' new exam gets 6.
        If IsDBNull(cmd.ExecuteScalar) Then pm = 1 Else pm = cmd.ExecuteScalar + 1
        Dim wz As Byte
        ' wz is the smallest position from 1 to pm+1 that no exam uses. With positions 1, 2 and 4
        ' taken, wz is 3. wz is a Byte, so it only holds positions up to 255.
        For k As Integer = 1 To pm + 1
            cmd.CommandText = "select count(*) from kaoshiname where 位置=" & k
            If cmd.ExecuteScalar = 0 Then
                wz = k
                Exit For
            End If
        Next
        '在学生成绩表中创建表       
        cmd.CommandText = "select * into " & Trim(txt1xinjian.Text) & " from chengjimodel"
        cmd.ExecuteNonQuery()
        ' Column order is name, 排序, 分科标志, 备注, 位置, then '' and three '无'. The DataRow below fills
        ' the same order, so the cache matches the database without a refill.
        cmd.CommandText = "insert into kaoshiname values(?," & pm & "," & bytefenke & ",?," & wz & ",'','无','无','无')"
        cmd.Parameters.AddWithValue("@name", Trim(txt1xinjian.Text))
        cmd.Parameters.AddWithValue("@beizhu", txtbeizhu.Text)
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()
        Dim dr_kao As DataRow = ds.Tables("kaoshiname").NewRow
        dr_kao(0) = Trim(txt1xinjian.Text)
        dr_kao(1) = pm
        dr_kao(2) = bytefenke
        dr_kao(3) = txtbeizhu.Text
        dr_kao(4) = wz
        dr_kao(5) = ""
        dr_kao(6) = "无"
        dr_kao(7) = "无"
        dr_kao(8) = "无"
        ds.Tables("kaoshiname").Rows.Add(dr_kao)
        '将该表中插入所有学生的名单，成绩字段为0
        Dim stt As String
        ' Every student of every class table gets a row with the class name, their 姓名, a score of
        ' 0 and their 大写 from column 1. The shared command's parameters are cleared after each
        ' insert.
        For i As Integer = 0 To ds.Tables("list").Rows.Count - 1
            stt = ds.Tables("list").Rows(i).Item(0)
            For k As Integer = 0 To ds.Tables(stt).Rows.Count - 1
                cmd.CommandText = "insert into " & Trim(txt1xinjian.Text) & " values(?,?,0,?,0,0)"
                cmd.Parameters.AddWithValue("@banji", stt)
                cmd.Parameters.AddWithValue("@xingming", ds.Tables(stt).Rows(k).Item(0))
                cmd.Parameters.AddWithValue("@daxie", ds.Tables(stt).Rows(k).Item(1))
                cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()
            Next
        Next
        ' Reloading from the database caches the new table sorted by class and 大写, like the ones
        ' cached at load.
        cmd.CommandText = "select * from " & Trim(txt1xinjian.Text) & " order by 班级,大写"
        da.Fill(ds, Trim(txt1xinjian.Text))
        listkaoshiname.Items.Add(Trim(txt1xinjian.Text))
        '提醒不要忘记输入分数，默认全部设为0分
        listkaoshiname.SelectedItems.Clear()
        listkaoshiname.SelectedIndex = listkaoshiname.Items.Count - 1
        MsgBox("成功新建考试名称，该成绩表中分数均为0，请注意及时输入对应分数！", MsgBoxStyle.Information, "提醒")
        grpkaoshiname.Text = "考试名称：共有" & listkaoshiname.Items.Count & "条记录"
        txt1xinjian.Text = ""
    End Sub

    '导入考试成绩
    Private Sub cmd1daoru_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1daoru.Click
        ' Validation and the duplicate check match the create handler. Only the source of the
        ' student rows differs.
        If Trim(txt1daoru.Text) = "" Then
            MsgBox("考试名称不能为空！", MsgBoxStyle.Exclamation, "警告")
            txt1daoru.Focus()
            Exit Sub
        End If
        If Not kaoshimingcheck(Trim(txt1daoru.Text)) Then Exit Sub
        Dim reader As OleDbDataReader
        cmd.CommandText = "select fenke.分科 from kaoshiname,fenke where kaoshiname.分科标志=fenke.标志 and kaoshiname.考试名称=?"
        cmd.Parameters.AddWithValue("@name", Trim(txt1daoru.Text))
        reader = cmd.ExecuteReader
        cmd.Parameters.Clear()
        Do While reader.Read()
            MsgBox("该考试名称已经存在！存在于分科：" & reader(0), MsgBoxStyle.Exclamation, "警告")
            reader.Close()
            txt1daoru.Focus()
            txt1daoru.SelectAll()
            Exit Sub
        Loop
        reader.Close()

        With New OpenFileDialog
            .Filter = "EXCEL文件|*.xls"
            .FilterIndex = 0
            If DialogResult.OK = .ShowDialog() Then
                ' The message appears before the long work starts, since the form does not respond
                ' until the import finishes.
                MsgBox("操作会持续一定时间，请耐心等候，不要进行任何操作，直至提示操作成功！", MsgBoxStyle.Information, "提示！")
                '创建考试
                Dim pm As Integer
                cmd.CommandText = "select max(排序) from kaoshiname"
                If IsDBNull(cmd.ExecuteScalar) Then
                    pm = 1
                Else
                    pm = cmd.ExecuteScalar + 1
                End If
                Dim wz As Byte
                For k As Integer = 1 To pm + 1
                    cmd.CommandText = "select count(*) from kaoshiname where 位置=" & k
                    If cmd.ExecuteScalar = 0 Then
                        wz = k
                        Exit For
                    End If
                Next
                '在学生成绩表中创建表       
                cmd.CommandText = "select * into " & Trim(txt1daoru.Text) & " from chengjimodel"
                cmd.ExecuteNonQuery()
                Dim dr_kao As DataRow = ds.Tables("kaoshiname").NewRow
                dr_kao(0) = Trim(txt1daoru.Text)
                dr_kao(1) = pm
                dr_kao(2) = bytefenke
                dr_kao(3) = txtbeizhu.Text
                dr_kao(4) = wz
                dr_kao(5) = ""
                dr_kao(6) = "无"
                dr_kao(7) = "无"
                dr_kao(8) = "无"
                ' The cached row is built first but only added to ds after the database insert has
                ' run.
                cmd.CommandText = "insert into kaoshiname values(?," & pm & "," & bytefenke & ",?," & wz & ",'','无','无','无')"
                cmd.Parameters.AddWithValue("@name", Trim(txt1daoru.Text))
                cmd.Parameters.AddWithValue("@beizhu", txtbeizhu.Text)
                cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()
                ds.Tables("kaoshiname").Rows.Add(dr_kao)
                '将导入数据中的学生信息及成绩导入到表中
                Dim myexcel As New Excel.Application()
                myexcel.Visible = False
                Dim mybook As Excel.Workbook = myexcel.Workbooks.Open(.FileName)
                Dim mysheet As Excel.Worksheet = mybook.Worksheets(1)
                Dim i As Integer = 1
                ' Rows are read from the first worksheet, starting at row 1, so the file has no
                ' header row. Column 1 is the class, 2 the name and 3 the score. Reading stops at
                ' the first row whose class cell is empty.
                Do While mysheet.Cells(i, 1).value <> ""
                    cmd.CommandText = "insert into " & Trim(txt1daoru.Text) & " values(?,?,?,?,0,0)"
                    cmd.Parameters.AddWithValue("@banji", Trim(mysheet.Cells(i, 1).value))
                    cmd.Parameters.AddWithValue("@xingming", Trim(mysheet.Cells(i, 2).value))
                    cmd.Parameters.AddWithValue("@chengji", Trim(mysheet.Cells(i, 3).value))
                    ' 大写 is derived from the name with IndexCode rather than read from the sheet.
                    cmd.Parameters.AddWithValue("@daxie", IndexCode(Trim(mysheet.Cells(i, 2).value)))
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                    i += 1
                Loop
                cmd.CommandText = "select * from " & Trim(txt1daoru.Text) & " order by 班级,大写"
                da.Fill(ds, Trim(txt1daoru.Text))
                ' dv is pointed at the new table before paiming is called with the exam name.
                dv.Table = ds.Tables(Trim(txt1daoru.Text))
                paiming(Trim(txt1daoru.Text)) '计算排名
                listkaoshiname.Items.Add(Trim(txt1daoru.Text))
                listkaoshiname.SelectedItems.Clear()
                listkaoshiname.SelectedIndex = listkaoshiname.Items.Count - 1
                MsgBox("考试成绩成功导入！", MsgBoxStyle.Information, "提醒")
                grpkaoshiname.Text = "考试名称：共有" & listkaoshiname.Items.Count & "条记录"
                txt1daoru.Text = ""
                ' Quitting Excel and dropping the references lets the hidden Excel process end
                ' after the import.
                myexcel.Quit()
                myexcel = Nothing
                mybook = Nothing
                mysheet = Nothing
                GC.Collect()
            End If
        End With
    End Sub

    '重命名考试
    Private Sub cmdrename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdrename.Click, listkaoshiname.DoubleClick
        ' Double-clicking an exam in the list also starts a rename, and exactly one exam must be
        ' selected.
        If Me.listkaoshiname.SelectedIndices.Count <> 1 Then
            MsgBox("只能选择一个进行重命名！", MsgBoxStyle.Information, "提醒")
            Exit Sub
        End If
        Dim rename As String
        ' Cancelling the InputBox returns an empty string, which the check below treats as doing
        ' nothing.
        rename = InputBox("请输入新的名称！", "重命名", listkaoshiname.Text)
        If Trim(rename) <> "" AndAlso kaoshimingcheck(Trim(rename)) Then
            '在学生成绩表中创建表
            cmd.CommandText = "select * into " & rename & " from " & listkaoshiname.Text
            cmd.ExecuteNonQuery()
            cmd.CommandText = "update kaoshiname set 考试名称=? where 考试名称=?"
            cmd.Parameters.AddWithValue("@newname", rename)
            cmd.Parameters.AddWithValue("@oldname", listkaoshiname.Text)
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
            '删除原有表
            cmd.CommandText = "drop table " & listkaoshiname.Text
            cmd.ExecuteNonQuery()
            ds.Tables(listkaoshiname.Text).TableName = rename
            ds.Tables("kaoshiname").Rows(listkaoshiname.SelectedIndex).Item(0) = rename
            listkaoshiname.Items(listkaoshiname.SelectedIndex) = rename
        End If
    End Sub

    '保存本项目的信息
    Private Sub cmdzuoyebeizhusave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdzuoyebeizhusave.Click
        ' The cached kaoshiname row is found by the list index, which matches its row order.
        If listkaoshiname.SelectedIndex = -1 Then
            Exit Sub
        End If
        '数据库中用数据集实时更新无效，用sql语句提交数据才有效
        ds.Tables("kaoshiname").Rows(listkaoshiname.SelectedIndex).Item(3) = txtbeizhu.Text
        cmd.CommandText = "update kaoshiname set 备注=? where 考试名称=?"
        cmd.Parameters.AddWithValue("@beizhu", txtbeizhu.Text)
        cmd.Parameters.AddWithValue("@name", listkaoshiname.Text)
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()
    End Sub

    ''' <summary>
    ''' Only the text box is cleared. Nothing is stored until the save button is pressed.
    ''' </summary>
    Private Sub cmd1clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1clear.Click
        txtbeizhu.Text = ""
        txtbeizhu.Focus()
    End Sub

    '删除考试
    Private Sub cmd1del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1del.Click
        ' Delete acts only when exactly one exam is selected and the user confirms.
        If Me.listkaoshiname.SelectedIndices.Count <> 1 Then
            Exit Sub
        End If
        If MsgBox("请确认是否删除当前成绩表！", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "询问") = MsgBoxResult.No Then
            Exit Sub
        End If
        '删除该表录入的所有学生的考试成绩
        '获得该表所在的位置
        cmd.CommandText = "select 位置 from kaoshiname where 考试名称=?"
        cmd.Parameters.AddWithValue("@name", listkaoshiname.Text)
        Dim wz As Byte = cmd.ExecuteScalar
        cmd.Parameters.Clear()
        Dim student As String
        For k As Integer = 0 To ds.Tables("list").Rows.Count - 1
            student = ds.Tables("list").Rows(k).Item(0)
            For m As Integer = 0 To ds.Tables(student).Rows.Count - 1
                Dim str() As String = Split(ds.Tables(student).Rows(m).Item(2), ",")
                '在该生本科考试中位置一个及一个以上被选中才删除
                If str(wz - 1) <> "无" Then
                    str(wz - 1) = "无"
                    Dim sss As String = ""
                    For n As Integer = 0 To str.Length - 1
                        sss = sss & str(n) & ","
                    Next
                    sss = Microsoft.VisualBasic.Left(sss, Len(sss) - 1)
                    ds.Tables(student).Rows(m).Item(2) = sss
                    cmd.CommandText = "update " & student & " set 错误率=? where 姓名=?"
                    cmd.Parameters.AddWithValue("@cuowulv", sss)
                    cmd.Parameters.AddWithValue("@xingming", ds.Tables(student).Rows(m).Item(0))
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                End If
            Next
        Next

        ' wz is reused to hold the list index, so another exam can be selected after the removal.
        wz = listkaoshiname.SelectedIndex
        '删除该表自身
        cmd.CommandText = "drop table " & listkaoshiname.Text
        cmd.ExecuteNonQuery()
        '删除考试名称表中的名称记录
        cmd.CommandText = "delete from kaoshiname where 考试名称=? and 分科标志=" & bytefenke
        cmd.Parameters.AddWithValue("@name", listkaoshiname.Text)
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()
        ' Text and SelectedIndex still refer to the deleted exam until the list item is removed,
        ' so the ds row and table must go first.
        ds.Tables("kaoshiname").Rows.RemoveAt(listkaoshiname.SelectedIndex)
        ds.Tables.Remove(listkaoshiname.Text)
        listkaoshiname.Items.RemoveAt(listkaoshiname.SelectedIndex)
        MsgBox("成功删除该考试成绩表！", MsgBoxStyle.Information, "提醒")
        ' Removing index 2 of 3 leaves 2 items and selects index 1. Removing the only exam gives
        ' index -1, which leaves nothing selected.
        If wz <= listkaoshiname.Items.Count - 1 Then
            listkaoshiname.SelectedIndex = wz
        Else
            listkaoshiname.SelectedIndex = wz - 1
        End If
    End Sub
#End Region
End Class
