' Manages the classes and students of the current subject group. Each class is its own database
' table, registered by name in the table list together with a subject flag. On load the form
' caches list and every class table into one shared DataSet. Each later handler first runs a
' command through the one shared OleDbCommand and then edits the matching cached DataRow and
' list-box entries by hand. The class list box text names both the database table and the cached
' DataTable. The student list box index is taken to equal the row index in that cached table. The
' form also backs up, restores and compacts the database file, and resets the subject's record
' lists.
Imports System.Data.OleDb
Public Class frmmingdan
    ''' <summary>
    ''' One command serves every handler, and da uses it as its SelectCommand. OleDb binds "?"
    ''' placeholders by position, so handlers clear Parameters before and after each use; otherwise
    ''' leftover values would bind to the next statement.
    ''' </summary>
    Dim cmd As New OleDbCommand
    Dim da As New OleDbDataAdapter
    ''' <summary>
    ''' Holds the table "list" plus one DataTable per class, each named exactly like its class
    ''' table.
    ''' </summary>
    Dim ds As New DataSet
    Dim oldindex As Integer
    Dim oldname As String
    ''' <summary>
    ''' Order matters here: the caches are filled before banjiload selects the first class, because
    ''' that selection reads ds to fill the student list.
    ''' </summary>
    Private Sub frmmingdan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmd.Connection = con
        cmd.CommandType = CommandType.Text
        Me.Text = "数据管理——（" & strfenke & "）"
        combnianji.SelectedIndex = 0
        cmd.CommandText = "select * from list where 分科标志=" & bytefenke
        da.SelectCommand = cmd
        da.Fill(ds, "list")
        Dim i As Integer
        Dim dtbanji As New DataTable
        dtbanji = ds.Tables("list")
        For i = 0 To dtbanji.Rows.Count - 1
            cmd.CommandText = "select * from " & QuoteName(CStr(dtbanji.Rows(i).Item(0))) & " ORDER BY 大写"
            ' Fill runs whatever is in cmd.CommandText at that moment. The 大写 ordering gives row
            ' order in the cache, and the student list later mirrors that order index for index.
            da.Fill(ds, dtbanji.Rows(i).Item(0))

        Next
        ' banjiload overwrites cmd.CommandText, so no Fill may depend on the earlier query after
        ' this call.
        banjiload()

        ' When jy() returns False, the export and compaction buttons stay disabled.
        If jy() = False Then
            cmd1daochu.Enabled = False
            cmd4yasuo.Enabled = False
        End If

        comxianshi.SelectedIndex = isviewall


        ' Overrides the index 0 set above, so the grade combo needs at least five items.
        combnianji.SelectedIndex = 4

    End Sub


    Private Sub cmdend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdend.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing refreshes the main form's lists and re-enables its menu entry for this form.
    ''' </summary>
    Private Sub frmmingdan_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmmain.reloadlist()
        frmmain.jianyansub()
        frmmain.数据管理ToolStripMenuItem.Enabled = True
    End Sub

    Private Sub txtbanji_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtbanji.TextChanged
        If txtbanji.Text <> "" Then
            cmddaoru.Enabled = True
        Else
            cmddaoru.Enabled = False
        End If
    End Sub

    
    ''' <summary>
    ''' Import flow: reject a class name that already exists, pick an .xls file, register the class,
    ''' create its table from model, then insert one student per filled cell in column A of the
    ''' first sheet.
    ''' </summary>
    Private Sub cmddaoru_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddaoru.Click
        ' The lookup has no subject filter, so a name used in any subject group is rejected.
        cmd.CommandText = "select fenke.分科 from list,fenke where list.分科标志=fenke.标志 and list.表名=?"
        cmd.Parameters.Clear()
        ' The class name is the grade text, the trimmed number in full-width parentheses, then 班.
        ' For example, grade "X" and input " 3 " give "X（3）班".
        cmd.Parameters.AddWithValue("@name", combnianji.Text & "（" & Trim(txtbanji.Text) & "）班")
        Dim dr As OleDbDataReader
        dr = cmd.ExecuteReader
        cmd.Parameters.Clear()
        ' Runs at most once: any row found means a duplicate, and the reader is closed before
        ' leaving.
        Do While dr.Read
            MsgBox("该班级已经存在！存在于分科：" & dr(0), MsgBoxStyle.Exclamation, "警告")
            txtbanji.Focus()
            txtbanji.Text = ""
            dr.Close()
            Exit Sub
        Loop
        dr.Close()
        Dim ofd As New OpenFileDialog
        ofd.Filter = "EXCEL文件|*.xls"

        ofd.FilterIndex = 0

        Dim ret As DialogResult
        ret = ofd.ShowDialog

        If ret = DialogResult.OK Then
            MsgBox("操作会持续一定时间，请耐心等候，不要进行任何操作，直至提示操作成功！", MsgBoxStyle.Information, "提示！")
            Dim dr1 As DataRow
            ' The cached list row takes column 0 as the name and column 1 as the subject flag,
            ' mirroring the two-value insert below.
            dr1 = ds.Tables("list").NewRow
            dr1(0) = combnianji.Text & "（" & Trim(txtbanji.Text) & "）班"
            dr1(1) = bytefenke
            ds.Tables("list").Rows.Add(dr1)
            cmd.CommandText = "insert into list values(?," & bytefenke & ")"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@name", combnianji.Text & "（" & Trim(txtbanji.Text) & "）班")
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
            ' SELECT INTO creates the new class table with model's columns and copies any rows
            ' model holds.
            cmd.CommandText = "select *  into " & QuoteName(combnianji.Text & "（" & Trim(txtbanji.Text) & "）班") & " from model"
            cmd.ExecuteNonQuery()

            Dim app As Excel.Application = New Excel.ApplicationClass
            app.Visible = False
            Dim ewb As Excel.Workbook
            ewb = app.Workbooks.Open(ofd.FileName)
            Dim sheet As Excel.Worksheet

            sheet = ewb.Worksheets(1)
            Dim i As Integer
            i = 1
            ' Reading stops at the first empty cell in column A, so a blank row ends the import
            ' early.
            Do While sheet.Cells(i, 1).value <> ""

                ' This 18-value layout must match the one in cmdadd_Click and its cached DataRow.
                ' Name and index code are bound as parameters, and counters start at 0.
                cmd.CommandText = "insert into " & QuoteName(combnianji.Text & "（" & Trim(txtbanji.Text) & "）班") & "  values(?,?,0,'" & shis(zuoye) & "','" & shis(zuoye) & "','" & shis(kaoshi) & "','" & shis(kaoshi) & "',0,0,0,0,0,'','',0,'" & addwu(kaoshi) & "','是','" & addwu(kaoshi2) & "')"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@name", Trim(sheet.Cells(i, 1).value))
                ' The 大写 column holds the name's index code. It drives the sort order and the
                ' prefix search in txtshou_TextChanged.
                cmd.Parameters.AddWithValue("@code", IndexCode(Trim(sheet.Cells(i, 1).value)))
                cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()
                i = i + 1
            Loop


            cmd.CommandText = "select * from " & QuoteName(combnianji.Text & "（" & Trim(txtbanji.Text) & "）班") & " order by 大写"
            ' Re-reading from the database caches the new table sorted by 大写, the same as the
            ' tables loaded at startup.
            da.Fill(ds, combnianji.Text & "（" & Trim(txtbanji.Text) & "）班")
            list1banji.Items.Add(combnianji.Text & "（" & Trim(txtbanji.Text) & "）班")
            ' Selecting the new entry raises list1banji_SelectedIndexChanged, which fills the
            ' student list from the freshly cached table.
            list1banji.SelectedIndex = list1banji.Items.Count - 1

            txtbanji.Text = ""
            cmddaoru.Enabled = False
            ' Excel quits and the references are dropped, then a forced collection lets the COM
            ' wrappers release the Excel process.
            app.Quit()
            app = Nothing
            ewb = Nothing
            sheet = Nothing
            GC.Collect()
            MsgBox("成功导入！", MsgBoxStyle.OkOnly, "提示")
        End If
    End Sub

    Private Sub delbanji_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles delbanji.Click
        If list1banji.SelectedIndex = -1 Then
            MsgBox("请选择要删除的班级！", MsgBoxStyle.Information, "提醒")
            Exit Sub
        Else
            Dim mrret1 As MsgBoxResult
            mrret1 = MsgBox("是否确认删除该班级？", MsgBoxStyle.YesNo, "警告")


            If mrret1 = MsgBoxResult.Yes Then
                ' The table is dropped first, then its registration in list is removed.
                cmd.CommandText = "drop table " & QuoteName(list1banji.Text)
                cmd.ExecuteNonQuery()
                cmd.CommandText = "delete from list where 表名=?"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@name", list1banji.Text)
                cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()
                ' Only the rows are cleared; the empty DataTable stays in ds under the old name.
                ds.Tables(list1banji.Text).Clear()
                Dim i, k As Integer
                ' Exit For is required, because RemoveAt shifts later rows while the loop bound
                ' stays fixed.
                For i = 0 To ds.Tables("list").Rows.Count - 1
                    If ds.Tables("list").Rows(i).Item(0) = list1banji.Text Then
                        ds.Tables("list").Rows.RemoveAt(i)
                        Exit For
                    End If
                Next


                ' Keeps a nearby selection. With 3 classes, deleting index 2 leaves 2 items, so
                ' k=2 exceeds 1 and index 1 is selected. Deleting the only class sets -1, which
                ' clears the selection.
                k = list1banji.SelectedIndex
                list1banji.Items.RemoveAt(list1banji.SelectedIndex)
                If k <= list1banji.Items.Count - 1 Then
                    list1banji.SelectedIndex = k
                Else
                    list1banji.SelectedIndex = k - 1
                End If

            End If
        End If
    End Sub

   
    Private Sub cmd1daochu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1daochu.Click
        If list1banji.SelectedIndex <> -1 Then
            ' banjidaochu passes the chosen class name to the export dialog.
            banjidaochu = list1banji.Text
            Dim frm As New frmdaochuoption
            frm.ShowDialog()
        Else
            MsgBox("请选择需要导出的班级名称！", MsgBoxStyle.Information, "提醒")
        End If

    End Sub


    ''' <summary>
    ''' List position i shows row i of the cached class table. cmddel_Click,
    ''' listxuesheng_SelectedIndexChanged and txtshou_TextChanged all index rows by that position.
    ''' </summary>
    Private Sub list1banji_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles list1banji.SelectedIndexChanged
        If list1banji.SelectedIndex <> -1 Then
            listxuesheng.Items.Clear()
            Dim i As Integer
            For i = 0 To ds.Tables(list1banji.Text).Rows.Count - 1
                listxuesheng.Items.Add(ds.Tables(list1banji.Text).Rows(i).Item(0))
            Next

            If listxuesheng.Items.Count <> 0 Then
                listxuesheng.SelectedIndex = 0
            End If
            Label2.Text = "共" & CStr(listxuesheng.Items.Count) & "人"
        Else
            listxuesheng.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Adds one student to the selected class in the database, the cache and the list box.
    ''' </summary>
    Private Sub cmdadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        If txtshou.Text = "" Or list1banji.SelectedIndex = -1 Then
            MsgBox("请输入要添加的学生的姓名或选择正确的班级！", MsgBoxStyle.Exclamation, "提醒")
            Exit Sub
        End If
        Dim mrk As MsgBoxResult
        mrk = MsgBox("确认添加《" & txtshou.Text & "》为《" & list1banji.Text & "》的学生？", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "询问")

        If mrk = MsgBoxResult.Yes Then

            Dim i As Integer
            Dim str As String
            ' This exact-name check keeps names unique within a class, which the name-keyed UPDATE
            ' statements elsewhere depend on.
            For i = 0 To listxuesheng.Items.Count - 1
                If listxuesheng.Items.Item(i) = Trim(txtshou.Text) Then
                    MsgBox("已存在同名学生，为了防止出错，请改名！", MsgBoxStyle.Information, "提醒")
                    txtshou.Text = ""
                    txtshou.Focus()
                    Exit Sub
                End If
            Next

            ' The remark column starts with today's short date followed by 入校 (entry).
            str = FormatDateTime(Date.Now(), DateFormat.ShortDate) & "  入校。"

            cmd.CommandText = "insert into " & QuoteName(list1banji.Text) & " values(?,?,0,'" & shis(zuoye) & "','" & shis(zuoye) & "','" & shis(kaoshi) & "','" & shis(kaoshi) & "',0,0,0,0,0,'" & str & "','',0,'" & addwu(kaoshi) & "','是','" & addwu(kaoshi2) & "')"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@name", Trim(txtshou.Text))
            cmd.Parameters.AddWithValue("@code", IndexCode(Trim(txtshou.Text)))
            Dim dr1 As DataRow

            ' From here to the end of the Sub, any runtime error skips to the next statement.
            On Error Resume Next

            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()


            ' The new row and list item are both appended at the end rather than in 大写 order, so
            ' list index and row index stay equal.
            dr1 = ds.Tables(list1banji.Text).NewRow
            dr1(0) = Trim(txtshou.Text)

            dr1(1) = IndexCode(Trim(txtshou.Text))
            dr1(2) = 0

            dr1(3) = shis(zuoye)
            dr1(4) = shis(zuoye)
            dr1(5) = shis(kaoshi)
            dr1(6) = shis(kaoshi)
            dr1(7) = 0
            dr1(8) = 0
            dr1(9) = 0
            dr1(10) = 0
            dr1(11) = 0
            dr1(12) = str
            dr1(13) = ""
            dr1(14) = 0
            dr1(15) = addwu(kaoshi)
            dr1(16) = "是"
            dr1(17) = addwu(kaoshi2)
            ds.Tables(list1banji.Text).Rows.Add(dr1)
            listxuesheng.Items.Add(Trim(txtshou.Text))
            listxuesheng.SelectedIndex = listxuesheng.Items.Count - 1
            Label2.Text = "共" & CStr(listxuesheng.Items.Count) & "人"
            txtshou.Text = ""
            txtshou.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Renames the selected student in the database, the cached row and the list box, keeping the
    ''' same position.
    ''' </summary>
    Private Sub cmdalter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdalter.Click
        If listxuesheng.SelectedIndex = -1 Then
            MsgBox("请选择要修改的学生姓名！", MsgBoxStyle.Information, "提醒")
            Exit Sub
        End If

        If txtshou.Text <> "" Then
            ' The match is exact, so typing the current name unchanged is also refused.
            If listxuesheng.Items.Contains(Trim(txtshou.Text)) Then
                MsgBox("已存在同名学生，为了防止出错，请改名！", MsgBoxStyle.Information, "提醒")
                txtshou.Text = ""
                txtshou.Focus()
                Exit Sub
            End If
            oldname = listxuesheng.Text
            oldindex = listxuesheng.SelectedIndex
            ' Matches by the old name, so it changes every row carrying that name. The uniqueness
            ' kept by cmdadd and by the check above limits this to one row.
            cmd.CommandText = "update " & QuoteName(list1banji.Text) & " set 姓名=?,大写=? where 姓名=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@name", Trim(txtshou.Text))
            cmd.Parameters.AddWithValue("@code", IndexCode(Trim(txtshou.Text)))
            cmd.Parameters.AddWithValue("@oldname", oldname)
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
            Dim i As Integer
            ' The cache is searched by old name; only the first match is updated, consistent with
            ' names being unique.
            For i = 0 To ds.Tables(list1banji.Text).Rows.Count - 1
                If ds.Tables(list1banji.Text).Rows(i).Item(0) = oldname Then
                    ds.Tables(list1banji.Text).Rows(i).Item(0) = Trim(txtshou.Text)
                    ds.Tables(list1banji.Text).Rows(i).Item(1) = IndexCode(Trim(txtshou.Text))
                    Exit For
                End If
            Next
            listxuesheng.Items.Item(oldindex) = Trim(txtshou.Text)
            listxuesheng.SelectedIndex = oldindex
        End If
    End Sub

    ''' <summary>
    ''' Toggles a student's enrolled flag (column 16) and appends a dated line to the remark (column
    ''' 12). The button caption, set by listxuesheng_SelectedIndexChanged, decides the direction.
    ''' </summary>
    Private Sub cmddel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddel.Click
        If listxuesheng.SelectedIndex = -1 Then
            MsgBox("请选择学生！", MsgBoxStyle.OkOnly, "提醒")
            Exit Sub
        End If

        Dim str As String

        If cmddel.Text = "入校" Then

            '修改数据库数据。
            '这涉及到备注的操作

            If ds.Tables(list1banji.Text).Rows(listxuesheng.SelectedIndex).Item(12) = "" Then

                str = FormatDateTime(Date.Now, DateFormat.ShortDate) & "  入校。"
            Else
                ' With an existing remark "d1  入校。", leaving on day d2 stores "d1  入校。", a line
                ' break, then "d2  离校。".
                str = ds.Tables(list1banji.Text).Rows(listxuesheng.SelectedIndex).Item(12) & vbCrLf & FormatDateTime(Date.Now, DateFormat.ShortDate) & "  入校。"
            End If

            ' Rows are matched by student name, which is unique within the class.
            cmd.CommandText = "update " & QuoteName(list1banji.Text) & " set 在校='是',备注=? where 姓名=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@note", str)
            cmd.Parameters.AddWithValue("@name", listxuesheng.Text)
            ' Error skipping stays on for the rest of this Sub, including the cache updates below.
            On Error Resume Next
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            ds.Tables(list1banji.Text).Rows(listxuesheng.SelectedIndex).Item(16) = "是"
            cmddel.Text = "离校"
        Else
            If ds.Tables(list1banji.Text).Rows(listxuesheng.SelectedIndex).Item(12) = "" Then
                str = FormatDateTime(Date.Now, DateFormat.ShortDate) & "  离校。"
            Else
                str = ds.Tables(list1banji.Text).Rows(listxuesheng.SelectedIndex).Item(12) & vbCrLf & FormatDateTime(Date.Now, DateFormat.ShortDate) & "  离校。"
            End If
            cmd.CommandText = "update " & QuoteName(list1banji.Text) & " set 在校='否',备注=? where 姓名=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@note", str)
            cmd.Parameters.AddWithValue("@name", listxuesheng.Text)

            On Error Resume Next

            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()


            ds.Tables(list1banji.Text).Rows(listxuesheng.SelectedIndex).Item(16) = "否"

            cmddel.Text = "入校"

        End If
        ' Both branches store their new remark, so the cache matches what was written.
        ds.Tables(list1banji.Text).Rows(listxuesheng.SelectedIndex).Item(12) = str
        txtshou.Text = ""
        txtshou.Focus()

    End Sub

    ''' <summary>
    ''' Copies the name into the text box with the caret at the end, ready for cmdalter_Click.
    ''' </summary>
    Private Sub listxuesheng_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles listxuesheng.DoubleClick
        If listxuesheng.SelectedIndex <> -1 Then
            txtshou.Text = listxuesheng.Text
            txtshou.Focus()
            txtshou.SelectionStart = Len(txtshou.Text)
        End If
    End Sub

    ''' <summary>
    ''' Up and Down move the student selection while focus stays in the text box.
    ''' </summary>
    Private Sub txtshou_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtshou.KeyUp
        If listxuesheng.SelectedIndex <> -1 Then

            If e.KeyCode = Keys.Down Then
                If listxuesheng.SelectedIndex <> listxuesheng.Items.Count - 1 Then
                    listxuesheng.SelectedIndex += 1
                End If

            ElseIf e.KeyCode = Keys.Up Then
                If listxuesheng.SelectedIndex <> 0 Then
                    listxuesheng.SelectedIndex -= 1
                    txtshou.SelectionStart = Len(txtshou.Text)
                End If

            ElseIf e.KeyCode = Keys.Space Then

                ' And binds tighter than Or, so this reads: the last character is A–Z in either
                ' case, or the box is empty. Typing a code prefix such as "ab" then Space replaces
                ' it with the selected student's full name.
                If UCase(Strings.Right(Trim(txtshou.Text), 1)) >= "A" And UCase(Strings.Right(Trim(txtshou.Text), 1)) <= "Z" Or Trim(txtshou.Text) = "" Then
                    If listxuesheng.SelectedIndex <> -1 Then
                        txtshou.Text = listxuesheng.Text
                        txtshou.Focus()
                        txtshou.SelectionStart = Len(txtshou.Text)

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Incremental search: the typed text is compared case-insensitively with the start of each
    ''' row's 大写 code, and the first match is selected and scrolled to the top. For example, "ab"
    ''' matches code "ABC". Rows loaded at startup are sorted by that code, so the first match is
    ''' also the earliest.
    ''' </summary>
    Private Sub txtshou_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtshou.TextChanged
        If list1banji.SelectedIndex <> -1 And txtshou.Text <> "" And listxuesheng.SelectedIndex <> -1 Then
            Dim i As Integer
            For i = 0 To ds.Tables(list1banji.Text).Rows.Count - 1
                If UCase(txtshou.Text) = UCase(Strings.Left(ds.Tables(list1banji.Text).Rows(i).Item(1), Len(txtshou.Text))) Then
                    listxuesheng.SelectedIndex = i
                    listxuesheng.TopIndex = i
                    Exit For
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' The caption shows the action that is possible: 离校 when column 16 is 是, otherwise 入校.
    ''' </summary>
    Private Sub listxuesheng_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listxuesheng.SelectedIndexChanged
        If listxuesheng.SelectedIndex <> -1 Then
            If ds.Tables(list1banji.Text).Rows(listxuesheng.SelectedIndex).Item(16) = "是" Then
                cmddel.Text = "离校"
            Else
                cmddel.Text = "入校"

            End If
        End If
    End Sub

    ''' <summary>
    ''' The shared connection must be closed while Jet compacts students.mdb into ss.mdb. The
    ''' original is then deleted and the copy renamed into its place before reopening.
    ''' </summary>
    Private Sub cmd4yasuo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd4yasuo.Click
        Dim je = New JRO.JetEngine()
        con.Close()
        je.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Jet OleDb:Database Password=YOUR_DB_PASSWORD;Data Source=" & Application.StartupPath & "\students.mdb", "Provider=Microsoft.Jet.OLEDB.4.0;Jet OleDb:Database Password=YOUR_DB_PASSWORD;Data Source=" & Application.StartupPath & "\ss.mdb")
        Kill(Application.StartupPath & "\students.mdb")
        Rename(Application.StartupPath & "\ss.mdb", Application.StartupPath & "\students.mdb")

        MsgBox("数据库压缩成功，数据库体积已经优化！", MsgBoxStyle.Information, "提示！")

        con.Open()
    End Sub

    ''' <summary>
    ''' Copies the database file as it is, while the shared connection stays open.
    ''' </summary>
    Private Sub cmd4beifen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd4beifen.Click
        Dim opdf As New SaveFileDialog
        Dim put As DialogResult
        opdf.DefaultExt = "mdb"
        opdf.Filter = "数据库文件|*.mdb"
        opdf.FileName = "students"
        put = opdf.ShowDialog
        If put = DialogResult.OK Then
            FileCopy(Application.StartupPath & "\students.mdb", opdf.FileName)
            MsgBox("备份成功！", MsgBoxStyle.Information, "提示")
        Else
            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' The connection is closed before the file is overwritten. End then stops the whole
    ''' application so nothing keeps using the old caches.
    ''' </summary>
    Private Sub cmd4huifu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd4huifu.Click
        Dim opdf As New OpenFileDialog
        Dim ret As DialogResult
        opdf.DefaultExt = "mdb"
        opdf.Filter = "数据库文件|*.mdb"
        opdf.FileName = "students"
        ret = opdf.ShowDialog
        If ret = DialogResult.OK Then
            con.Close()
            FileCopy(opdf.FileName, Application.StartupPath & "\students.mdb")
            MsgBox("恢复成功！请重启程序", MsgBoxStyle.Information, "提示")
            End
        Else
            Exit Sub
        End If
    End Sub
    
    
    ''' <summary>
    ''' Bracket-quotes an identifier and doubles any closing bracket, e.g. "a]b" becomes "[a]]b]".
    ''' </summary>
    Private Function QuoteName(ByVal name As String) As String
        Return "[" & Replace(name, "]", "]]") & "]"
    End Function

    ''' <summary>
    ''' Joins k copies of 无 with commas, e.g. k=3 gives "无,无,无". k must be at least 1: with 0, Len
    ''' is 0 and Strings.Left gets -1, which throws.
    ''' </summary>
    Private Function addwu(ByVal k As Integer) As String
        Dim hahas As String
        Dim i As Integer
        For i = 1 To k
            hahas = hahas & "无" & ","
        Next
        addwu = Strings.Left(hahas, Len(hahas) - 1)
    End Function

    ''' <summary>
    ''' Lists this subject's class names, bubble-sorted by the number inside the parentheses, then
    ''' selects the first class.
    ''' </summary>
    Private Sub banjiload()
        Dim dr As OleDbDataReader
        cmd.CommandText = "select 表名 from list where 分科标志=" & bytefenke
        dr = cmd.ExecuteReader
        Dim i As Integer
        ' "kkk" marks the empty case. If no rows are read, hh(0) keeps it and nothing is added;
        ' the first row read overwrites it.
        Dim hh(0) As String
        hh(0) = "kkk"
        While dr.Read
            ReDim Preserve hh(i)
            hh(i) = dr(0)
            i += 1
        End While
        dr.Close()
        Dim ii, jj As Integer
        Dim st As String
        For i = 1 To hh.Length - 1
            For ii = 0 To hh.Length - 1 - i

                ' The key skips three leading characters and drops two trailing ones. For
                ' "AB（12）班", Mid from position 4 with length 7-5=2 gives "12". Names without a
                ' number give Val 0.
                If Val(Mid(hh(ii), 4, Len(hh(ii)) - 5)) > Val(Mid(hh(ii + 1), 4, Len(hh(ii + 1)) - 5)) Then
                    st = hh(ii)
                    hh(ii) = hh(ii + 1)
                    hh(ii + 1) = st
                End If
            Next
        Next

        If hh(0) <> "kkk" Then
            For jj = 0 To hh.Length - 1
                list1banji.Items.Add(hh(jj))
            Next
        End If

        ' Selecting index 0 raises list1banji_SelectedIndexChanged, which loads that class's
        ' students.
        If list1banji.Items.Count <> 0 Then
            list1banji.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' isviewall keeps the display choice after this form closes.
    ''' </summary>
    Private Sub comxianshi_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comxianshi.SelectedIndexChanged
        isviewall = comxianshi.SelectedIndex
    End Sub

    
    ''' <summary>
    ''' Deletes this subject's rows from kaoshilist, zuoyelist and zhishilist. It then resets the
    ''' tracking columns of every cached class table to 50-slot defaults; the two branches differ
    ''' only in whether 备注 is cleared.
    ''' </summary>
    Private Sub cmd1qingkong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1qingkong.Click
        Dim ret As MsgBoxResult
        ret = MsgBox("重新记录将清除：1、作业列表；2：知识点列表；3、作业列表。是否继续？" & vbCrLf & "建议先将数据库文件备份！", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "询问")

        If ret = MsgBoxResult.Yes Then
            cmd.CommandText = "delete from kaoshilist where 分科标志=" & bytefenke
            cmd.ExecuteNonQuery()
            cmd.CommandText = "delete from zuoyelist where 分科标志=" & bytefenke
            cmd.ExecuteNonQuery()
            cmd.CommandText = "delete from zhishilist where 分科标志=" & bytefenke
            cmd.ExecuteNonQuery()
            ret = MsgBox("是否清除《备注》？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "询问")
            Dim i As Integer
            If ret = MsgBoxResult.Yes Then
                For i = 0 To ds.Tables("list").Rows.Count - 1


                    cmd.CommandText = "update " & QuoteName(CStr(ds.Tables("list").Rows(i).Item(0))) & " set 随机抽查=0,作业历史未完成='" & shis(50) & "',作业至今未完成='" & shis(50) & "',试卷历史有问题='" & shis(50) & "',试卷至今未处理='" & shis(50) & "',作业临时=0,作业历史未完成次数=0,作业至今未完成次数=0,试卷历史有问题次数=0,试卷至今未处理次数=0,备注='',随机备注='',随机抽查未完成=0,知识点='" & addwu(50) & "'"
                    ' With error skipping on, a failing update on one class table continues with
                    ' the next.
                    On Error Resume Next
                    cmd.ExecuteNonQuery()
                Next
            Else
                For i = 0 To ds.Tables("list").Rows.Count - 1

                    cmd.CommandText = "update " & QuoteName(CStr(ds.Tables("list").Rows(i).Item(0))) & " set 随机抽查=0,作业历史未完成='" & shis(50) & "',作业至今未完成='" & shis(50) & "',试卷历史有问题='" & shis(50) & "',试卷至今未处理='" & shis(50) & "',作业临时=0,作业历史未完成次数=0,作业至今未完成次数=0,试卷历史有问题次数=0,试卷至今未处理次数=0,随机备注='',随机抽查未完成=0,知识点='" & addwu(50) & "'"
                    On Error Resume Next
                    cmd.ExecuteNonQuery()
                Next
            End If

            ' The confirmation appears whenever the reset path runs, because errors are skipped.
            MsgBox("操作成功！", MsgBoxStyle.Information, "提醒")
            
        Else
            Exit Sub
        End If
    End Sub

End Class
