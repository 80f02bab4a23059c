Imports System.Data.OleDb
Imports System.IO
Partial Public Class main
    Inherits System.Windows.Forms.Form

#Region "便签"
    '显示当前组（zhumingindex）：颜色、组名、序号列表和第 biaoqianindex 条；锁定的组未打开时只显示密码框
    Private Sub xianshizu()
        Dim darray() As String, suoding As String
        cmd.CommandText = "select 颜色,便签组名,锁定 from bianqianzhuming where 排序=?"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("?", zhumingindex)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        dr.Read()
        ' The colour is stored as "R,G,B" text, the form cmdset_Click writes. For example,
        ' "255,240,200" splits into three parts that FromArgb receives as red, green and blue. The
        ' read above assumes a bianqianzhuming row whose 排序 equals zhumingindex.
        darray = Split(dr(0), ",")
        lblzhuming.Text = dr(1)
        suoding = dr(2)
        ' The reader is closed before the shared cmd runs anything else, including the insert in
        ' xinzengbianqian below.
        dr.Close()
        cmd.Parameters.Clear()
        txtnotes.BackColor = Color.FromArgb(darray(0), darray(1), darray(2))
        TabControl1.TabPages(0).BackColor = txtnotes.BackColor
        lblpaixu.BackColor = txtnotes.BackColor
        ' Every other handler indexes dvbianqian by biaoqianindex, so this filter decides which
        ' group those indexes refer to.
        dvbianqian.RowFilter = "分组 = " & zhumingindex
        '每组至少留一条便签，退出时记下的组和条目启动时才读得出
        If dvbianqian.Count = 0 Then xinzengbianqian()
        ' txtnotes.Enabled = False is the flag the editing handlers check before acting. Clearing
        ' the text stops the previous group's note from staying visible behind the password panel.
        ' Once a one-key unlock has set isonekeyunlock to 1, locked groups open directly.
        If suoding = "是" And isonekeyunlock = 0 Then
            txtnotes.Enabled = False
            txtnotes.Text = ""
            txtpwd.Text = ""
            pnl1.Visible = True
            txtpwd.Focus()
        Else
            pnl1.Visible = False
            txtnotes.Enabled = True
        End If
        ' This must run after Enabled is set, because the selection it makes loads note text only
        ' into an enabled box. A locked group therefore stays blank.
        shuaxinxuhao()
    End Sub

    '重填序号列表和总数，再选中第 biaoqianindex 条（选中时显示内容）
    Private Sub shuaxinxuhao()
        ' Clearing the items resets the selection to -1, which the handler ignores. Reassigning
        ' the same index below then still counts as a change and reloads the text.
        comindex.Items.Clear()
        For i As Integer = 1 To dvbianqian.Count
            comindex.Items.Add(i.ToString)
        Next
        lblpaixu.Text = "/" & dvbianqian.Count
        ' biaoqianindex must lie between 0 and Count - 1, or this assignment throws.
        comindex.SelectedIndex = biaoqianindex
    End Sub

    '在本组末尾加一条空便签，序号接在最后一条之后
    Private Sub xinzengbianqian()
        Dim xuhao As Integer = 0
        ' The new 序号 is the view's last row plus one, so a last 序号 of 7 gives 8. An empty group
        ' starts at 0.
        If dvbianqian.Count > 0 Then xuhao = dvbianqian.Item(dvbianqian.Count - 1)("序号") + 1
        cmd.CommandText = "insert into bianqian (分组,序号,内容) values (?,?,?)"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("?", zhumingindex)
        cmd.Parameters.AddWithValue("?", xuhao)
        cmd.Parameters.AddWithValue("?", "")
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()
        ' The row is also added to the in-memory table so the filtered view sees it without a
        ' reload. The values are given in column order 分组, 序号, 内容.
        ds.Tables("bianqian").Rows.Add(zhumingindex, xuhao, "")
    End Sub

    '选中序号，显示该条便签
    Private Sub comindex_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comindex.SelectedIndexChanged
        If comindex.SelectedIndex = -1 Then Exit Sub
        biaoqianindex = comindex.SelectedIndex
        ' Column 2 is the note content. A locked group keeps the index but shows no text.
        If txtnotes.Enabled Then txtnotes.Text = dvbianqian.Item(biaoqianindex)(2)
    End Sub

    '在序号框里输入序号后回车，跳到该条；超出范围时恢复原序号
    Private Sub comindex_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles comindex.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Val of non-numeric text is 0, so it falls to the Else branch. With 5 notes, typing 9
            ' restores the current number.
            If Val(comindex.Text) >= 1 And Val(comindex.Text) <= dvbianqian.Count Then
                comindex.SelectedIndex = Val(comindex.Text) - 1
            Else
                ' The display is one-based, so biaoqianindex 2 shows "3".
                comindex.Text = biaoqianindex + 1
            End If
        End If
    End Sub

    '上一条
    Private Sub cmdleft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdleft.Click
        If biaoqianindex > 0 Then comindex.SelectedIndex = biaoqianindex - 1
    End Sub

    '下一条
    Private Sub cmdright_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdright.Click
        If biaoqianindex < dvbianqian.Count - 1 Then comindex.SelectedIndex = biaoqianindex + 1
    End Sub

    '新建一条空便签并转到它
    Private Sub cmdnoteadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdnoteadd.Click
        If txtnotes.Enabled = False Then Exit Sub
        xinzengbianqian()
        ' The new note is the last row in the view. shuaxinxuhao selects it, and that selection
        ' loads the empty text.
        biaoqianindex = dvbianqian.Count - 1
        shuaxinxuhao()
        txtnotes.Focus()
    End Sub

    '删除当前便签，显示后面一条（删的是最后一条则显示前一条）；一组删空时留一条空便签
    Private Sub cmdnotedel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdnotedel.Click
        If txtnotes.Enabled = False Then Exit Sub
        cmd.CommandText = "delete from bianqian where 分组=? and 序号=?"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("?", zhumingindex)
        ' The key is read before the view row is deleted.
        cmd.Parameters.AddWithValue("?", dvbianqian.Item(biaoqianindex)("序号"))
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()
        ' Deleting through the view removes the row from it and shifts the later rows down. With 3
        ' notes, deleting index 1 moves the old index 2 into index 1, so the same index now shows
        ' the next note.
        dvbianqian.Delete(biaoqianindex)
        If dvbianqian.Count = 0 Then xinzengbianqian()
        ' Deleting the last of 3 notes (index 2) leaves a count of 2, so the index becomes 1.
        ' After a group is emptied, its new blank note sits at index 0.
        If biaoqianindex > dvbianqian.Count - 1 Then biaoqianindex = dvbianqian.Count - 1
        shuaxinxuhao()
    End Sub

    '离开便签框时，内容有改动就存入库
    Private Sub txtnotes_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtnotes.Leave
        ' A locked group has no visible content to save.
        If txtnotes.Enabled = False Then Exit Sub
        ' Leave fires when focus moves to another control, before that control's Click. The text
        ' is therefore saved under the note still at biaoqianindex, before navigation changes it.
        If txtnotes.Text = dvbianqian.Item(biaoqianindex)(2) Then Exit Sub
        cmd.CommandText = "update bianqian set 内容=? where 分组=? and 序号=?"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("?", txtnotes.Text)
        cmd.Parameters.AddWithValue("?", zhumingindex)
        cmd.Parameters.AddWithValue("?", dvbianqian.Item(biaoqianindex)("序号"))
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()
        ' Updating the cached row keeps later comparisons and redisplays in step with the
        ' database.
        dvbianqian.Item(biaoqianindex).Row(2) = txtnotes.Text
    End Sub

    '在光标处插入日期
    Private Sub cmdinsertdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdinsertdate.Click
        If txtnotes.Enabled = False Then Exit Sub
        ' SelectedText replaces any selection, or inserts at the caret when nothing is selected.
        txtnotes.SelectedText = xianshiriqi
        txtnotes.Focus()
    End Sub

    '从分组菜单换组，显示该组第一条
    Private Sub 分组0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 分组0.Click, 分组1.Click, 分组2.Click, 分组3.Click, 分组4.Click, 分组5.Click, 分组6.Click, 分组7.Click
        ' The group number is the menu item's position, so the menu order must match the 排序
        ' values.
        zhumingindex = ContextMenuStrip2.Items.IndexOf(sender)
        biaoqianindex = 0
        xianshizu()
    End Sub

    '设置本组的组名和颜色（颜色对话框取消时颜色不变）
    Private Sub cmdset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdset.Click
        If txtnotes.Enabled = False Then Exit Sub
        ' InputBox returns "" on Cancel, so a cancelled or empty name exits before anything
        ' changes.
        Dim zuming As String = InputBox("请输入组名", "设置", lblzhuming.Text)
        If zuming = "" Then Exit Sub
        Dim yanse As New ColorDialog
        yanse.Color = txtnotes.BackColor
        ' A cancelled colour dialog keeps the current colour, and that colour is still written
        ' below with the new name.
        If yanse.ShowDialog() = DialogResult.OK Then txtnotes.BackColor = yanse.Color
        cmd.CommandText = "update bianqianzhuming set 便签组名=?,颜色=? where 排序=?"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("?", zuming)
        cmd.Parameters.AddWithValue("?", txtnotes.BackColor.R & "," & txtnotes.BackColor.G & "," & txtnotes.BackColor.B)
        cmd.Parameters.AddWithValue("?", zhumingindex)
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()
        lblzhuming.Text = zuming
        TabControl1.TabPages(0).BackColor = txtnotes.BackColor
        lblpaixu.BackColor = txtnotes.BackColor
    End Sub

    '锁定本组：设密码后本组要输入密码才显示；已锁定（已打开）的组再点则解除锁定
    Private Sub cmdlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdlock.Click
        If txtnotes.Enabled = False Then Exit Sub
        cmd.CommandText = "select 锁定 from bianqianzhuming where 排序=?"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("?", zhumingindex)
        ' ExecuteScalar returns the 锁定 value for this group, compared as text.
        If cmd.ExecuteScalar = "是" Then
            cmd.Parameters.Clear()
            If MsgBox("本组已锁定，解除锁定吗？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "提醒") = MsgBoxResult.Yes Then
                ' The password is cleared along with the flag. The group is already open, so
                ' nothing on screen needs redrawing.
                cmd.CommandText = "update bianqianzhuming set 锁定='否',密码='' where 排序=?"
                cmd.Parameters.AddWithValue("?", zhumingindex)
                cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()
            End If
        Else
            cmd.Parameters.Clear()
            Dim mima As String = InputBox("请输入密码", "锁定便签组")
            ' A cancelled or empty password leaves the group unlocked.
            If mima = "" Then Exit Sub
            cmd.CommandText = "update bianqianzhuming set 锁定='是',密码=? where 排序=?"
            cmd.Parameters.AddWithValue("?", mima)
            cmd.Parameters.AddWithValue("?", zhumingindex)
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
            ' Redisplaying shows the password panel at once, unless one-key unlock is active.
            xianshizu()
        End If
    End Sub

    '输入本组密码打开；密码不对则提示
    Private Sub cmdopen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdopen.Click
        cmd.CommandText = "select 密码 from bianqianzhuming where 排序=?"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("?", zhumingindex)
        ' The typed text is compared with this group's stored password.
        If txtpwd.Text = cmd.ExecuteScalar Then
            cmd.Parameters.Clear()
            pnl1.Visible = False
            txtpwd.Text = ""
            txtnotes.Enabled = True
            ' The note could not load while the box was disabled, so it is loaded here.
            txtnotes.Text = dvbianqian.Item(biaoqianindex)(2)
            txtnotes.Focus()
            ' Select(0, 0) puts the caret at the start instead of leaving text selected.
            txtnotes.Select(0, 0)
        Else
            cmd.Parameters.Clear()
            MsgBox("密码错误！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "提醒")
            txtpwd.SelectAll()
            txtpwd.Focus()
        End If
    End Sub

    '密码框里回车即打开
    Private Sub txtpwd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtpwd.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key press keeps Enter from reaching the text box after the open is
            ' handled.
            e.SuppressKeyPress = True
            cmdopen_Click(sender, e)
        End If
    End Sub

    '一键解密：弹出登录密码框
    Private Sub cmdonekey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdonekey.Click
        txtonekeypwd.Text = ""
        pnl2.Visible = True
        txtonekeypwd.Focus()
    End Sub

    '登录密码正确时，本次运行中所有锁定的组都直接显示
    Private Sub cmdonekeyopen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdonekeyopen.Click
        cmd.CommandText = "select 密码 from userinfo"
        ' ExecuteScalar returns the first column of the first userinfo row.
        If txtonekeypwd.Text = cmd.ExecuteScalar Then
            ' Nothing in these handlers resets this flag, so it lasts for the rest of the run.
            isonekeyunlock = 1
            pnl2.Visible = False
            txtonekeypwd.Text = ""
            ' The current group is redisplayed so it opens immediately if it is locked.
            xianshizu()
        Else
            MsgBox("密码错误！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "提醒")
            txtonekeypwd.SelectAll()
            txtonekeypwd.Focus()
        End If
    End Sub

    '登录密码框里回车即确定
    Private Sub txtonekeypwd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtonekeypwd.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            cmdonekeyopen_Click(sender, e)
        End If
    End Sub

    '取消一键解密；回到便签框书写时也收起密码框
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click, txtnotes.GotFocus
        ' This also runs when the note box gains focus, so the panel closes as soon as writing
        ' resumes.
        pnl2.Visible = False
        txtonekeypwd.Text = ""
    End Sub

    '把本组便签导出为文本文件
    Private Sub cmdoutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdoutput.Click
        If txtnotes.Enabled = False Then Exit Sub
        Dim mydialog As New SaveFileDialog
        mydialog.Filter = "TXT文件|*.txt"
        ' The suggested file name is the group name.
        mydialog.FileName = lblzhuming.Text
        If mydialog.ShowDialog() = DialogResult.OK Then
            ' CreateText overwrites an existing file.
            Dim varStreamWriter As StreamWriter = File.CreateText(mydialog.FileName)
            For i As Integer = 0 To dvbianqian.Count - 1
                ' Each note is written as a "第n条" header, its text and a blank line. For example,
                ' two notes produce 第1条, text, blank, 第2条, text, blank.
                varStreamWriter.WriteLine("第" & (i + 1) & "条")
                varStreamWriter.WriteLine(dvbianqian.Item(i)(2))
                varStreamWriter.WriteLine()
            Next
            varStreamWriter.Close()
            MsgBox("成功导出！", MsgBoxStyle.Information, "提醒")
        End If
    End Sub
#End Region

End Class
