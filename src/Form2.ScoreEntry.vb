' Runs score entry for exams that are each stored as one table, with class, name and score columns
' plus a lookup column. Picking an exam points dv at that exam's table and reloads its class list.
' Picking a class refills the student list, whose items match the rows of dv index for index.
' Typing in txt1shou searches students by prefix, and Space moves to txt1fenshu, where Space
' writes the score to the row, the database and the list line, then recomputes the class average
' in junfen. Rename and delete change the database and dv together, export copies one exam to
' Excel, and the rankings button runs paiming for each selected exam.
Imports System.Data
Imports System.Data.sqlclient
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub cmd1examexport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1examexport.Click
        ' Export needs exactly one selected exam, because its text names both the table that is
        ' read and the sheet that is written.
        If listkaoshiname.SelectedIndices.Count <> 1 Then Exit Sub
        Dim reader As OleDbDataReader
        Dim result1 As DialogResult
        Dim i As Integer
        Dim exlapp1 As excel.Application
        Dim exlbook1 As excel.Workbook
        Dim exlSheet1 As excel.Worksheet
        Dim mysaveFileDialog As New SaveFileDialog
        mysaveFileDialog.Filter = "EXCEL文件|*.xls"
        mysaveFileDialog.FilterIndex = 0
        ' The file name defaults to the exam name, and the filter offers only .xls.
        mysaveFileDialog.FileName = listkaoshiname.Text
        result1 = mysaveFileDialog.ShowDialog()
        If result1 = Windows.Forms.DialogResult.OK Then
            exlapp1 = New excel.ApplicationClass
            exlapp1.Visible = False
            exlbook1 = exlapp1.Workbooks.Add
            exlSheet1 = exlbook1.Worksheets.Item(1)
            exlSheet1.Name = listkaoshiname.Text
            ' Excel cells are 1-based and no header row is written, so the first record goes into
            ' row 1.
            i = 1
            cmd.CommandText = "select 班级,姓名,分数 from " & listkaoshiname.Text
            reader = cmd.ExecuteReader
            Try
                ' Loops while Read returns True, and each record fills columns 1 to 3 in 班级, 姓名,
                ' 分数 order.
                Do Until Not reader.Read
                    exlSheet1.Cells(i, 1).value = reader(0)
                    exlSheet1.Cells(i, 2).value = reader(1)
                    exlSheet1.Cells(i, 3).value = reader(2)
                    i = i + 1
                Loop
                exlbook1.SaveAs(Filename:=mysaveFileDialog.FileName)
            Finally
                ' Quitting Excel and dropping every reference before GC.Collect lets the hidden Excel
                ' process exit instead of staying in memory, also when writing or saving fails.
                exlapp1.Application.Quit()
                exlapp1 = Nothing
                exlbook1 = Nothing
                exlSheet1 = Nothing
                reader.Close()
                GC.Collect()
            End Try
            ' Runs only when the loop and SaveAs both finish. If either throws, the Finally
            ' cleanup runs and the exception carries on past this line.
            MsgBox("成功导出！", MsgBoxStyle.Information, "提示")
        Else
            Exit Sub
        End If
    End Sub

    Private Sub listkaoshiname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listkaoshiname.SelectedIndexChanged
        ' Acts only on a single selection, so a multi-selection (used by the ranking refresh)
        ' leaves the current view as it is.
        If listkaoshiname.SelectedIndices.Count = 1 Then
            ds.Tables("gaixie").Rows.Clear()
            ' Score entry and search both read rows of dv by index, so dv must point at the exam's
            ' table before the class and student lists are rebuilt.
            dv.Table = ds.Tables(listkaoshiname.Text)
            ' Relies on the kaoshiname rows being in the same order as the list items, so the
            ' selected index finds this exam's note in column 3.
            txtbeizhu.Text = ds.Tables("kaoshiname").Rows(listkaoshiname.SelectedIndex)(3)
            banjichazhao()
            txt1shou.Text = ""
            junfenflag = 1
            ' The table is cleared before Fill, otherwise Fill would add the new exam's classes to
            ' the previous exam's.
            ds.Tables("shejibanji").Clear()
            cmd.CommandText = "select distinct 班级 as 表名 from " & listkaoshiname.Text
            da.SelectCommand = cmd
            da.Fill(ds, "shejibanji")
        Else
            Exit Sub
        End If
    End Sub
    Private Sub list1banji_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles list1banji.SelectedIndexChanged
        ' The list is cleared first so the refreshed items and the dv rows stay aligned by index.
        list1xuesheng.Items.Clear()
        listxueshengfresh()
        txt1shou.Text = ""
    End Sub

    Private Sub txt1shou_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt1shou.KeyDown
        ' Keys do nothing until a student is selected. Down and Up stop at the last and first
        ' items instead of wrapping.
        If list1xuesheng.SelectedIndex = -1 Then Exit Sub
        If e.KeyCode = Keys.Down Then
            If list1xuesheng.SelectedIndex <> (list1xuesheng.Items.Count - 1) Then list1xuesheng.SelectedIndex += 1
        ElseIf e.KeyCode = Keys.Up Then
            If list1xuesheng.SelectedIndex <> 0 Then
                list1xuesheng.SelectedIndex -= 1
                ' Keeps the caret at the end of the search text after the selection moves up.
                txt1shou.SelectionStart = Len(txt1shou.Text)
            End If
        ElseIf e.KeyCode = Keys.Space Then
            ' An empty score box is filled with the stored score first, and a box that already
            ' holds a typed value is left alone.
            If Trim(txt1fenshu.Text) = "" And list1xuesheng.SelectedIndex <> -1 Then
                txt1fenshu.Text = dv(list1xuesheng.SelectedIndex)(2)
                If dv(list1xuesheng.SelectedIndex)(2) <> 0 Then
                    txt1fenshu.ForeColor = Color.Blue
                    txt1fenshu.Font = New System.Drawing.Font(txt1fenshu.Font, FontStyle.Bold Or FontStyle.Italic)
                Else
                    txt1fenshu.ForeColor = Color.Black
                    txt1fenshu.Font = New System.Drawing.Font(txt1fenshu.Font, FontStyle.Regular)
                End If
            End If
            ' Clearing the search text and selecting the whole score lets the next keystrokes
            ' replace the score directly.
            txt1shou.Text = ""
            txt1fenshu.Focus()
            txt1fenshu.SelectAll()
        End If
    End Sub

    Private Sub txt1shou_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1shou.TextChanged

        ' Searches only when a class and a student are selected, the text is not empty and it has
        ' no trailing space, so a Space never starts a search.
        If list1banji.SelectedIndex <> -1 And Strings.Right(txt1shou.Text, 1) <> " " _
            And txt1shou.Text <> "" And list1xuesheng.SelectedIndex <> -1 Then
            Dim i As Integer
            For i = 0 To dv.Count - 1
                ' A case-insensitive prefix match on column 3, where the first row from the top
                ' wins. Example: typing "zs" selects the first row whose column 3 starts with "ZS"
                ' or "zs" and scrolls that row to the top.
                If UCase(txt1shou.Text) = UCase(Strings.Left(dv(i)(3), Len(txt1shou.Text))) Then
                    list1xuesheng.SelectedIndex = i
                    list1xuesheng.TopIndex = i
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub list1xuesheng_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles list1xuesheng.SelectedIndexChanged
        If list1xuesheng.SelectedIndex <> -1 Then
            txt1fenshu.Text = dv(list1xuesheng.SelectedIndex)(2)
            ' Nonzero scores show in blue bold italic and zero shows in black regular, so students
            ' without a score stand out.
            If dv(list1xuesheng.SelectedIndex)(2) <> 0 Then
                txt1fenshu.ForeColor = Color.Blue
                txt1fenshu.Font = New System.Drawing.Font(txt1fenshu.Font, FontStyle.Bold Or FontStyle.Italic)
            Else
                txt1fenshu.ForeColor = Color.Black
                txt1fenshu.Font = New System.Drawing.Font(txt1fenshu.Font, FontStyle.Regular)
            End If
        End If
    End Sub

 
    Private Sub txt1fenshu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt1fenshu.KeyDown
        If list1xuesheng.SelectedIndex = -1 Then Exit Sub
        If e.KeyCode = Keys.Space Then
            oldindex = list1xuesheng.SelectedIndex
            ' Val stops at the first non-numeric character and gives 0 for text that is not a
            ' number: "85分" stores 85 and "abc" stores 0. The same value goes into the row and
            ' into the update text.
            dv.Item(list1xuesheng.SelectedIndex)(2) = Val(Trim(txt1fenshu.Text))
            cmd.CommandText = "update " & listkaoshiname.Text & " set 分数=" _
                & Val(Trim(txt1fenshu.Text)) & " where 班级=? and 姓名=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@banji", list1banji.Text)
            cmd.Parameters.AddWithValue("@xingming", dv(list1xuesheng.SelectedIndex)(1))
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
            ' Estimates display width to line up the score column, counting each space as 1 and
            ' every other character as 2. Example: "张三" gives 0 + 2*2 = 4, so 6 spaces pad it to
            ' width 10, and names of width 10 or more get no padding.
            Dim i As Integer = Len(dv(list1xuesheng.SelectedIndex)(1)) - Len(Replace(dv(list1xuesheng.SelectedIndex)(1), " ", ""))
            i = i + Len(Replace(dv(list1xuesheng.SelectedIndex)(1), " ", "")) * 2
            list1xuesheng.Items(list1xuesheng.SelectedIndex) = dv(list1xuesheng.SelectedIndex)(1) & Space(Math.Max(10 - i, 0)) & dv(list1xuesheng.SelectedIndex)(2)
            Dim a As Object
            ' The average is read back from the database after the update, so it covers every
            ' saved score in the class.
            cmd.CommandText = "select avg(分数) from " & listkaoshiname.Text & " where 班级=?"
            cmd.Parameters.AddWithValue("@banji", list1banji.Text)
            a = cmd.ExecuteScalar()
            cmd.Parameters.Clear()
            ' Writes into the junfen row at the class list index, which relies on junfen rows
            ' following list1banji order. A class with no rows returns NULL, and the average is
            ' then shown as 0.
            If Not IsDBNull(a) Then ds.Tables("junfen").Rows(list1banji.SelectedIndex)(1) = Math.Round(Val(a), 2) Else ds.Tables("junfen").Rows(list1banji.SelectedIndex)(1) = Math.Round(0, 2)
            ' Focus goes back to the search box, ready for the next student.
            txt1shou.Focus()
        End If
    End Sub

    Private Sub cmd1rename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1rename.Click
        If list1xuesheng.SelectedIndex <> -1 Then
            oldindex = list1xuesheng.SelectedIndex
            Dim s1 As String = InputBox("请输入新的名字！", "修改姓名", dv(list1xuesheng.SelectedIndex)(1))
            ' A blank or cancelled InputBox returns an empty string, so nothing is changed.
            If Trim(s1) <> "" Then
                ' Parameters are added in the order of the ? marks: new name, its IndexCode value
                ' for 大写, old name, then class.
                cmd.CommandText = "update " & listkaoshiname.Text & " set 姓名=?,大写=? where 姓名=? and 班级=?"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@xinming", Trim(s1))
                cmd.Parameters.AddWithValue("@daxie", IndexCode(Trim(s1)))
                cmd.Parameters.AddWithValue("@xingming", dv(list1xuesheng.SelectedIndex)(1))
                cmd.Parameters.AddWithValue("@banji", list1banji.Text)
                cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()
                ' The row is updated only after the database, because the where-clause parameter
                ' above reads the old name from this row.
                dv(list1xuesheng.SelectedIndex)(1) = Trim(s1)
            Else
                Exit Sub
            End If
            Dim i As Integer
            Dim leng As Integer = 0
            ' A character whose Asc value falls outside 0 to 255 counts as 2, and any other counts
            ' as 1. Example: "Tom" gives 3 and gets 7 spaces of padding, while a two-character
            ' Chinese name gives 4 and gets 6 spaces.
            For i = 1 To Len(dv(list1xuesheng.SelectedIndex)(1))
                If Asc(Mid(dv(list1xuesheng.SelectedIndex)(1), i, 1)) >= 0 And Asc(Mid(dv(list1xuesheng.SelectedIndex)(1), i, 1)) <= 255 Then
                    leng = leng + 1
                Else
                    leng = leng + 2
                End If
            Next
            list1xuesheng.Items(list1xuesheng.SelectedIndex) = dv(list1xuesheng.SelectedIndex)(1) & Space(Math.Max(10 - leng, 0)) & dv(list1xuesheng.SelectedIndex)(2)
            ' Restores the index saved before the edit, so the same student stays selected.
            list1xuesheng.SelectedIndex = oldindex
        End If
    End Sub

    Private Sub list1xuesheng_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles list1xuesheng.DoubleClick
        ' Double-clicking a student opens the same rename prompt as the button.
        cmd1rename_Click(sender, e)
    End Sub

    Private Sub cmd1delxuesheng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1delxuesheng.Click
        If list1xuesheng.SelectedIndex = -1 Then
            Exit Sub
        End If
        Dim result As MsgBoxResult = MsgBox("是否确认删除《" & list1banji.Text & "》的学生《" & list1xuesheng.Text & "》？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "询问")
        If result = MsgBoxResult.Yes Then
            Dim id As Integer = list1xuesheng.SelectedIndex
            cmd.CommandText = "delete from " & listkaoshiname.Text & " where 班级=? and 姓名=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@banji", list1banji.Text)
            cmd.Parameters.AddWithValue("@xingming", dv(id)(1))
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
            ' AcceptChanges removes the deleted row at once, so the dv indexes still match the
            ' list after RemoveAt.
            dv(id).Delete()
            dv.Table.AcceptChanges()
            list1xuesheng.Items.RemoveAt(id)
            ' Selects the item that moved into the deleted slot, or the previous item when the
            ' last one was deleted. Deleting the only item gives -1, which clears the selection.
            If id <= list1xuesheng.Items.Count - 1 Then
                list1xuesheng.SelectedIndex = id
            Else
                list1xuesheng.SelectedIndex = id - 1
            End If

            Dim a As Object
            ' The class average is recomputed after the deletion and written to junfen the same
            ' way as in score entry.
            cmd.CommandText = "select avg(分数) from " & listkaoshiname.Text & " where 班级=?"
            cmd.Parameters.AddWithValue("@banji", list1banji.Text)
            a = cmd.ExecuteScalar()
            cmd.Parameters.Clear()
            If Not IsDBNull(a) Then ds.Tables("junfen").Rows(list1banji.SelectedIndex)(1) = Math.Round(Val(a), 2) Else ds.Tables("junfen").Rows(list1banji.SelectedIndex)(1) = Math.Round(0, 2)
        End If
    End Sub

    Private Sub list1xuesheng_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles list1xuesheng.KeyUp
        ' The Delete key repeats the delete-button steps: confirm, delete, reselect and update the
        ' average.
        If e.KeyCode = Keys.Delete Then
            If list1xuesheng.SelectedIndex = -1 Then Exit Sub
            Dim result As MsgBoxResult = MsgBox("是否确认删除《" & list1banji.Text & "》的学生《" & list1xuesheng.Text & "》？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "询问")
            If result = MsgBoxResult.Yes Then
                Dim id As Integer = list1xuesheng.SelectedIndex
                cmd.CommandText = "delete from " & listkaoshiname.Text & " where 班级=? and 姓名=?"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@banji", list1banji.Text)
                cmd.Parameters.AddWithValue("@xingming", dv(id)(1))
                cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()
                dv(id).Delete()
                dv.Table.AcceptChanges()
                list1xuesheng.Items.RemoveAt(id)
                If id <= list1xuesheng.Items.Count - 1 Then
                    list1xuesheng.SelectedIndex = id
                Else
                    list1xuesheng.SelectedIndex = id - 1
                End If

                Dim a As Object
                cmd.CommandText = "select avg(分数) from " & listkaoshiname.Text & " where 班级=?"
                cmd.Parameters.AddWithValue("@banji", list1banji.Text)
                a = cmd.ExecuteScalar()
                cmd.Parameters.Clear()
                If Not IsDBNull(a) Then ds.Tables("junfen").Rows(list1banji.SelectedIndex)(1) = Math.Round(Val(a), 2) Else ds.Tables("junfen").Rows(list1banji.SelectedIndex)(1) = Math.Round(0, 2)
            End If
        End If
    End Sub

    Private Sub cmd1freshpaiming_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1freshpaiming.Click
        ' Does nothing when no exams are listed.
        If listkaoshiname.Items.Count <> 0 Then
            ' Rankings are refreshed for every selected exam, and the success message appears only
            ' if at least one is selected.
            '倒着排，最后排的是所选的第一个考试（分数录入写的那一个），数据视图和班级表停在它上面
            For i As Integer = listkaoshiname.SelectedIndices.Count - 1 To 0 Step -1
                paiming(listkaoshiname.Items(listkaoshiname.SelectedIndices(i)).ToString)
            Next
            ' The student list is rebuilt once, after every selected exam has been ranked.
            listxueshengfresh()
            If listkaoshiname.SelectedIndices.Count <> 0 Then
                MsgBox("成功刷新排名！", MsgBoxStyle.Information, "成功")
            End If
        End If
    End Sub
End Class
