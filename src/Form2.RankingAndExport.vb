' Fills the class and student lists for the chosen exam table, works out per-class average scores,
' gives tied rankings and exports a table to an Excel workbook. All methods share the form's OleDb
' command cmd, the DataSet ds (tables "junfen", "gaixie", "shejibanji" and exam tables) and the
' DataView dv. Each method resets cmd's text and parameters before it uses them. banjichazhao
' rebuilds the rows of "junfen" that junfenfresh then fills, so it must run first after the exam
' changes. paiming writes each rank both into the view and back to the database.
Option Explicit On

Imports System.Data.OleDb

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Unchecks every class currently checked in chk2classes.
    ''' </summary>
    Private Sub cmdselectnone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdselectnone.Click
        Dim aa
        For Each aa In chk2classes.CheckedIndices
            chk2classes.SetItemChecked(aa, False)
        Next aa

    End Sub

    Private Sub cmd2daochu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2daochu.Click
        Dim mysave As New SaveFileDialog
        mysave.Filter = "EXCEL文件|*.xls"
        mysave.FilterIndex = 0
        If mysave.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Exports the "gaixie" table through daochu, which works on a copy and leaves the
            ' grid's table unchanged.
            daochu(ds.Tables("gaixie"), mysave.FileName)
        End If

    End Sub
    ''' <summary>
    ''' Lists the students of the selected class, sorted by 大写, as column 1 padded to 10 display
    ''' columns, followed by column 2. A character with code 0–255 counts one column and any other
    ''' counts two, so a name of three Chinese characters counts 6 and gets 4 spaces.
    ''' </summary>
    Private Sub listxueshengfresh()
        Dim i As Integer, k As Byte, chushuliang As Integer = 0
        If listkaoshiname.SelectedIndex <> -1 And list1banji.SelectedIndex <> -1 Then
            list1xuesheng.Items.Clear()
            dv.RowFilter = "班级='" & list1banji.Text & "'"
            dv.Sort = "大写"
            For i = 0 To dv.Count - 1
                For k = 1 To Len(dv(i).Item(1))
                    If Asc(Mid(dv(i).Item(1), k, 1)) >= 0 And Asc(Mid(dv(i).Item(1), k, 1)) <= 255 Then
                        chushuliang = chushuliang + 1
                    Else
                        chushuliang = chushuliang + 2
                    End If
                Next k
                ' A name wider than 10 display columns gets no padding, because Space raises an
                ' error on a negative count.
                list1xuesheng.Items.Add(dv(i).Item(1) & Space(Math.Max(10 - chushuliang, 0)) & dv(i).Item(2))
                ' Reset for each student so one name's width is not added to the next.
                chushuliang = 0
            Next i
            If list1xuesheng.Items.Count <> 0 Then list1xuesheng.SelectedIndex = 0
            Label5.Text = "共" & list1xuesheng.Items.Count & "人"
        Else
            list1xuesheng.Items.Clear()
        End If

    End Sub
    ''' <summary>
    ''' For each class number in "junfen", averages 分数 over the exam rows whose 班级 contains that
    ''' number in full-width parentheses. For example, 3 matches "%（3）%". The average is rounded to
    ''' two places, so 85.456 becomes 85.46.
    ''' </summary>
    Private Sub junfenfresh()
        Dim i As Integer, junfen
        If listkaoshiname.SelectedIndex <> -1 Then
            Label10.Text = "考试名称：" & listkaoshiname.Text
            For i = 0 To ds.Tables("junfen").Rows.Count - 1
                ' OleDb binds ? placeholders by position, so only the value is a parameter and the
                ' table name is concatenated.
                cmd.CommandText = "select avg(分数) from " & listkaoshiname.Text & " where 班级 like ?"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@班级", "%（" & ds.Tables("junfen").Rows(i).Item(0).ToString & "）%")
                junfen = cmd.ExecuteScalar
                ds.Tables("junfen").Rows(i).Item(1) = Math.Round(Val(junfen), 2)
            Next i
            ' Clearing here stops the parameter from riding along with the next command text set
            ' on the shared cmd.
            cmd.Parameters.Clear()
            Label9.Text = "共有记录" & DataGridView1.RowCount & "条"
        End If

    End Sub
    ''' <summary>
    ''' Reads the distinct classes of the selected exam and sorts them by number. It fills both
    ''' class lists and adds one "junfen" row per class holding that number.
    ''' </summary>
    Private Sub banjichazhao()
        Dim bianliang() As String
        Dim i As Integer, j As Integer, k As Integer
        Dim myrs As OleDbDataReader
        Dim datarow As DataRow
        Dim tmp As String

        list1banji.Items.Clear()
        chk2classes.Items.Clear()
        ds.Tables("junfen").Rows.Clear()
        cmd.CommandText = "select distinct 班级 from " & listkaoshiname.Text

        myrs = cmd.ExecuteReader
        i = 0
        Do While myrs.Read
            ' The array grows by one slot per row read, keeping the earlier values.
            ReDim Preserve bianliang(i)
            bianliang(i) = myrs(0)
            i = i + 1
        Loop
        myrs.Close()
        ' An exam with no rows yet leaves bianliang Nothing and the class lists empty.
        If bianliang Is Nothing Then Exit Sub
        'bianliang 按班级数字大小排序
        For j = 1 To bianliang.Length - 1
            ' Bubble sort on the number taken by Mid(s, 4, Len(s) - 5), i.e. without the first
            ' three and last two characters. For "高三（12）班" this gives "12". Val makes class 2 come
            ' before class 10, which a text sort would not do.
            For k = 0 To bianliang.Length - 1 - j
                If Val(Mid(bianliang(k), 4, Len(bianliang(k)) - 5)) > Val(Mid(bianliang(k + 1), 4, Len(bianliang(k + 1)) - 5)) Then
                    tmp = bianliang(k)
                    bianliang(k) = bianliang(k + 1)
                    bianliang(k + 1) = tmp
                End If
            Next k
        Next j
        For j = 0 To bianliang.Length - 1
            list1banji.Items.Add(bianliang(j))
            chk2classes.Items.Add(bianliang(j))
            datarow = ds.Tables("junfen").NewRow
            ' Stores only the class number, which is the form junfenfresh wraps in parentheses.
            datarow(0) = Mid(bianliang(j), 4, Len(bianliang(j)) - 5)
            ds.Tables("junfen").Rows.Add(datarow)
        Next j
        ' Renames the first "junfen" column to the first two characters of the first class, e.g.
        ' "高三".
        ds.Tables("junfen").Columns(0).ColumnName() = Strings.Left(bianliang(0), 2)
    End Sub

    ''' <summary>
    ''' Ranks students within each class of the given exam by 分数, highest first. Equal scores share
    ''' the rank of the first of them and the next score takes its position, so 90, 90, 85 rank 1,
    ''' 1, 3. Each rank is set in view column 4 and written to 班级排名 by an UPDATE keyed on 姓名 and 班级.
    ''' </summary>
    Private Sub paiming(ByVal kaoshiname As String)
        Dim i As Integer, j As Integer
        Dim lastpaiming As Integer = 1
        '按本考试的成绩和班级排名
        dv.Table = ds.Tables(kaoshiname)
        ds.Tables("shejibanji").Clear()
        cmd.CommandText = "select distinct 班级 as 表名 from " & kaoshiname
        da.Fill(ds, "shejibanji")
        For i = 0 To ds.Tables("shejibanji").Rows.Count - 1
            dv.RowFilter = "班级='" & ds.Tables("shejibanji").Rows(i).Item(0) & "'"
            dv.Sort = "分数 desc"
            dv(0).Item(4) = 1
            '以上为更新第一名  '一下更新后面名次
            '应该是先判断相邻两名同分，再记录
            cmd.CommandText = "update " & kaoshiname & " set 班级排名=1 where 姓名=? and 班级=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@姓名", dv(0).Item(1))
            cmd.Parameters.AddWithValue("@班级", dv(0).Item(0))
            cmd.ExecuteNonQuery()
            For j = 1 To dv.Count - 1
                ' Ties are only seen between neighbours, which the 分数 desc sort puts together.
                If dv(j).Item(2) = dv(j - 1).Item(2) Then
                    dv(j).Item(4) = lastpaiming
                    cmd.CommandText = "update " & kaoshiname & " set 班级排名=" & lastpaiming & " where 姓名=? and 班级=?"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@姓名", dv(j).Item(1))
                    cmd.Parameters.AddWithValue("@班级", dv(j).Item(0))
                    cmd.ExecuteNonQuery()
                Else
                    lastpaiming = j + 1
                    dv(j).Item(4) = lastpaiming
                    cmd.CommandText = "update " & kaoshiname & " set 班级排名=" & lastpaiming & " where 姓名=? and 班级=?"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@姓名", dv(j).Item(1))
                    cmd.Parameters.AddWithValue("@班级", dv(j).Item(0))
                    cmd.ExecuteNonQuery()
                End If
            Next j
            ' Restarts ranking for the next class.
            lastpaiming = 1
        Next i
        cmd.Parameters.Clear()

    End Sub
    ''' <summary>
    ''' Gives the "gaixie" rows school-wide ranks in column 5 by the same tie rule, comparing column
    ''' 2. The rows must already be stored in ranking order, because only adjacent rows are
    ''' compared.
    ''' </summary>
    Private Sub chapaiming()
        'gaixie表中学校排名
        Dim i As Integer, lastpaiming As Integer = 1
        If ds.Tables("gaixie").Rows.Count <> 0 Then
            ds.Tables("gaixie").Rows(0).Item(5) = 1
            For i = 1 To ds.Tables("gaixie").Rows.Count - 1
                If ds.Tables("gaixie").Rows(i).Item(2) = ds.Tables("gaixie").Rows(i - 1).Item(2) Then
                    ds.Tables("gaixie").Rows(i).Item(5) = lastpaiming
                Else
                    lastpaiming = i + 1
                    ds.Tables("gaixie").Rows(i).Item(5) = lastpaiming
                End If
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Writes the column names to sheet row 1 and the data from row 2, using Excel's 1-based cell
    ''' indexes. Then it saves the workbook under the chosen name.
    ''' </summary>
    Private Sub daochu(ByVal tbl As DataTable, ByVal savename As String)
        Dim i As Integer, j As Integer
        ' Column 3 (大写) is removed from a copy, so the table shown in the grid keeps it.
        tbl = tbl.Copy()
        tbl.Columns.RemoveAt(3)
        Dim excelapp As New Excel.Application()
        excelapp.Visible = False
        Dim excelbook As Excel.Workbook = excelapp.Workbooks.Add
        Dim worksheet1 As Excel.Worksheet = CType(excelbook.Worksheets(1), Excel.Worksheet)

        ' Quitting, dropping the references and collecting lets the COM objects be released so the
        ' Excel process can end, also when writing or saving fails.
        Try
            worksheet1.Name = "查询结果"
            For i = 0 To tbl.Columns.Count - 1
                worksheet1.Cells(1, i + 1) = tbl.Columns(i).ColumnName
            Next i
            For i = 0 To tbl.Rows.Count - 1
                For j = 0 To tbl.Columns.Count - 1
                    worksheet1.Cells(i + 2, j + 1) = tbl.Rows(i).Item(j)
                Next j
            Next i

            excelbook.SaveAs(savename)
        Finally
            excelapp.Application.Quit()
            excelapp = Nothing
            excelbook = Nothing
            worksheet1 = Nothing
            GC.Collect()
        End Try
        ' Reached only when saving succeeded, since an exception leaves the method after the
        ' Finally block runs.
        MsgBox("成功导出！", MsgBoxStyle.Information, "提示")

    End Sub
    ''' <summary>
    ''' Loads the table names from "list" whose 分科标志 equals bytefenke. It sorts them by the number
    ''' in the name, the same way as banjichazhao, then fills com1banji and selects the first entry.
    ''' </summary>
    Private Sub banjiload()
        Dim bianliang() As String
        Dim i As Integer, j As Integer, k As Integer
        Dim myrs As OleDbDataReader
        Dim tmp As String

        cmd.CommandText = "select 表名 from list where 分科标志=" & bytefenke
        myrs = cmd.ExecuteReader
        i = 0
        Do While myrs.Read
            ReDim Preserve bianliang(i)
            bianliang(i) = myrs(0)
            i = i + 1
        Loop
        myrs.Close()
        ' With no matching rows the array stays Nothing and the combo box is left unchanged.
        If bianliang Is Nothing = False Then
            'bianliang 按班级数字大小排序
            For j = 1 To bianliang.Length - 1
                For k = 0 To bianliang.Length - 1 - j
                    If Val(Mid(bianliang(k), 4, Len(bianliang(k)) - 5)) > Val(Mid(bianliang(k + 1), 4, Len(bianliang(k + 1)) - 5)) Then      '前面名字大于后面班级名称
                        tmp = bianliang(k)
                        bianliang(k) = bianliang(k + 1)
                        bianliang(k + 1) = tmp
                    End If
                Next k
            Next j
            For j = 0 To bianliang.Length - 1
                com1banji.Items.Add(bianliang(j))
            Next j
            If com1banji.Items.Count <> 0 Then com1banji.SelectedIndex = 0
        End If

    End Sub
End Class
