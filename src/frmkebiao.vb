Imports System.Data.OleDb

Public Class frmkebiao
    ''' <summary>
    ''' One command serves the load, the delete, every insert and the settings updates, so its
    ''' Parameters are cleared before each new statement.
    ''' </summary>
    Dim cmd As New OleDbCommand
    Dim da As New OleDbDataAdapter
    Dim ds As New DataSet

    Private Sub frmkebiao_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' con is opened at start-up, and Fill leaves an already open connection open.
        cmd.Connection = con
        cmd.CommandText = "select * from kebiao order by 排序"
        da.SelectCommand = cmd
        da.Fill(ds, "kebiao")
        dgvkebiao.DataSource = ds.Tables("kebiao")
        '排序在保存时按表格中行的先后重写
        dgvkebiao.Columns("排序").Visible = False
        ' Date.Parse throws if the stored 开学时间 text is not a date, which stops the form from
        ' loading. Val turns a non-numeric delay into 0, and a value outside the control's range
        ' makes Value throw.
        dtpkaixue.Value = Date.Parse(kaixueriqi)
        chkdanshuang.Checked = (danshuangflag = "是")
        numtuichi.Value = Val(shijianyanchi)
    End Sub

    Private Sub cmdbaocun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdbaocun.Click
        Dim i, j As Integer
        Dim v As Object
        ' EndEdit commits the cell still being typed in, so its value is checked and saved too.
        dgvkebiao.EndEdit()
        '开始、结束时间要能被主窗口按时刻读出（DateTime.Parse）
        For i = 0 To dgvkebiao.Rows.Count - 1
            If Not IsDate(dgvkebiao.Rows(i).Cells(0).Value) Or Not IsDate(dgvkebiao.Rows(i).Cells(1).Value) Then
                MsgBox("第" & i + 1 & "行的时间不对，请写成 08:00 这样的时刻！", MsgBoxStyle.Exclamation, "提醒")
                Exit Sub
            End If
        Next
        '*************课表按表格中的先后重写**************
        cmd.CommandText = "delete from kebiao"
        cmd.ExecuteNonQuery()
        ' The placeholders take cells 0 to 16 of the row and then the row position. values() binds
        ' by position, so the kebiao table's columns must be in that order with 排序 last.
        cmd.CommandText = "insert into kebiao values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        For i = 0 To dgvkebiao.Rows.Count - 1
            cmd.Parameters.Clear()
            For j = 0 To 16
                ' & "" turns DBNull or Nothing into an empty string. Non-blank cells are stored
                ' untrimmed.
                v = dgvkebiao.Rows(i).Cells(j).Value & ""
                '空着的课存为"――――"，主窗口按它认作没课
                If j >= 3 And Trim(v) = "" Then v = "――――"
                cmd.Parameters.AddWithValue("?", v)
            Next
            ' The zero-based grid position becomes 排序, so the load query returns rows in the order
            ' they had in the grid.
            cmd.Parameters.AddWithValue("?", i)
            cmd.ExecuteNonQuery()
        Next
        '*************开学时间、分单双周、时间推迟**************
        kaixueriqi = Format(dtpkaixue.Value, "yyyy-MM-dd")
        danshuangflag = IIf(chkdanshuang.Checked, "是", "否")
        shijianyanchi = numtuichi.Value.ToString
        cmd.CommandText = "update shezhi set 值=? where 项目='开学时间'"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("?", kaixueriqi)
        cmd.ExecuteNonQuery()
        cmd.CommandText = "update shezhi set 值=? where 项目='分单双周'"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("?", danshuangflag)
        cmd.ExecuteNonQuery()
        cmd.CommandText = "update shezhi set 值=? where 项目='时间推迟'"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("?", shijianyanchi)
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()
        '*************主窗口：课表、第几周、单双周（算法同主窗口启动时）**************
        frmmain.reloadkebiao()
        ' Example: 开学时间 on a Monday and today the Wednesday of the following week give a DateDiff
        ' of 1, so this is week 2, which is even and shows 双周.
        frmmain.lbldijizhou.Text = DateDiff(DateInterval.WeekOfYear, Date.Parse(kaixueriqi), Now.AddSeconds(Val(shijianyanchi)), FirstDayOfWeek.Monday) + 1
        If Val(frmmain.lbldijizhou.Text) Mod 2 = 0 Then
            frmmain.lbldanshuang.Text = "双周"
        Else
            frmmain.lbldanshuang.Text = "单周"
        End If
        frmmain.kebiaofresh(0)
        MsgBox("课表已保存！", MsgBoxStyle.Information, "提醒")
    End Sub

    Private Sub cmdtianjia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdtianjia.Click
        ds.Tables("kebiao").Rows.Add(ds.Tables("kebiao").NewRow)
    End Sub

    Private Sub cmdshanchu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdshanchu.Click
        ' The row leaves the grid, and the save loop writes only the rows still in the grid. The
        ' database is unchanged until 保存 is clicked.
        If dgvkebiao.CurrentRow IsNot Nothing Then dgvkebiao.Rows.Remove(dgvkebiao.CurrentRow)
    End Sub

    Private Sub cmdguanbi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdguanbi.Click
        Me.Close()
    End Sub

    Private Sub frmkebiao_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmmain.课表设置ToolStripMenuItem.Enabled = True
    End Sub
End Class
