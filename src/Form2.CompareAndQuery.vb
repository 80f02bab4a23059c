' Compares class rankings across selected exam tables, exports those comparison results, and runs
' filtered score queries against one exam table. cmd1bijiao_Click fills shared arrays (jinname,
' tuiname, baochiname, weichadaoname, zongname), the packed title string bijiaobanji and the mode
' flag zongfenflag. cmd1daochu_Click reads those same values to choose between an Excel workbook
' and a text file, so a comparison must run before an export has anything to write.
' cmd2chaxun_Click builds a SQL string from the checkboxes and combo boxes, binds positional
' parameters in the same order as its ? markers, and fills the "gaixie" table of the shared
' DataSet through the shared command and adapter. The remaining handlers toggle control and grid
' column visibility or insert wildcard characters into the text filter.
Imports System.Data.OleDb

Partial Public Class Form2
    Inherits System.Windows.Forms.Form


#Region "进步或退步比较"
    '所选两次考试中该班学生的班级排名比较，分进步、退步、保持、未查到；选多于两次则列出每人各次的排名
    Private Sub cmd1bijiao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1bijiao.Click
        ' With exactly two exams the students are grouped by rank change; with three or more a
        ' per-student table of ranks is built instead.
        If listkaoshiname.SelectedIndices.Count < 2 Then
            MsgBox("请至少选择两次考试进行比较！", MsgBoxStyle.Information, "提醒")
            Exit Sub
        End If
        Dim i, j As Integer
        Dim myrs As OleDbDataReader
        ' Each selected item is used directly as an exam table name, so kaoshi(0) is whichever
        ' exam comes first in SelectedItems.
        Dim kaoshi(listkaoshiname.SelectedItems.Count - 1) As String
        For i = 0 To kaoshi.Length - 1
            kaoshi(i) = listkaoshiname.SelectedItems(i)
        Next
        '比较项目为所选考试，最后一项为标题
        bijiaobanji = Join(kaoshi, ",") & "," & com1banji.Text & "名次比较"
        ' Every result array is reset to empty so that an export never shows leftovers from an
        ' earlier comparison; each one then grows one element at a time with ReDim Preserve.
        jinname = New String() {} : jinmingci = New String() {} : tuiname = New String() {} : tuimingci = New String() {}
        baochiname = New String() {} : weichadaoname = New String() {} : zongname = New String() {}
        If kaoshi.Length = 2 Then
            ' A value of 1 tells the export handler to write the four name lists to Excel.
            zongfenflag = 1
            '两次都有的学生按名次变化由小到大排列，显示时倒过来
            cmd.CommandText = "select a.姓名,a.班级排名,b.班级排名 from " & kaoshi(0) & " a," & kaoshi(1) & " b where a.班级=? and b.班级=? and a.姓名=b.姓名 order by abs(a.班级排名-b.班级排名)"
            cmd.Parameters.Clear()
            ' The two markers are bound by position, the first to a.班级 and the second to b.班级, and
            ' both hold the same class name.
            cmd.Parameters.AddWithValue("@banji", com1banji.Text)
            cmd.Parameters.AddWithValue("@banji", com1banji.Text)
            myrs = cmd.ExecuteReader
            Do While myrs.Read
                ' A smaller rank number is better, so a first rank greater than the second is an
                ' improvement; e.g. 12 then 5 stores 7 in jinmingci.
                If myrs(1) > myrs(2) Then
                    ' Growing by one with the current Length keeps each name and its rank change
                    ' at the same index in the paired arrays.
                    ReDim Preserve jinname(jinname.Length), jinmingci(jinmingci.Length)
                    jinname(jinname.Length - 1) = myrs(0)
                    jinmingci(jinmingci.Length - 1) = myrs(1) - myrs(2)
                ElseIf myrs(1) < myrs(2) Then
                    ReDim Preserve tuiname(tuiname.Length), tuimingci(tuimingci.Length)
                    tuiname(tuiname.Length - 1) = myrs(0)
                    tuimingci(tuimingci.Length - 1) = myrs(2) - myrs(1)
                Else
                    ReDim Preserve baochiname(baochiname.Length)
                    baochiname(baochiname.Length - 1) = myrs(0)
                End If
            Loop
            ' The reader must be closed before the shared command is executed again.
            myrs.Close()
            '只在其中一次考试中有的学生
            cmd.CommandText = "select 姓名 from " & kaoshi(0) & " where 班级=? and 姓名 not in(select 姓名 from " & kaoshi(1) & " where 班级=?) union select 姓名 from " & kaoshi(1) & " where 班级=? and 姓名 not in(select 姓名 from " & kaoshi(0) & " where 班级=?)"
            ' This query has four markers, but the parameters are not cleared after the first
            ' query, so its two class parameters stay and these two make four, all holding the
            ' class name.
            cmd.Parameters.AddWithValue("@banji", com1banji.Text)
            cmd.Parameters.AddWithValue("@banji", com1banji.Text)
            myrs = cmd.ExecuteReader
            Do While myrs.Read
                ReDim Preserve weichadaoname(weichadaoname.Length)
                weichadaoname(weichadaoname.Length - 1) = myrs(0)
            Loop
            myrs.Close()
            ' Clearing here means the next user of the shared command starts with no parameters.
            cmd.Parameters.Clear()
        Else
            ' A value of 2 tells the export handler to write zongname as a text file.
            zongfenflag = 2
            '总名单：每人一行，姓名后依次是各次考试的班级排名，没有的为"无"；按最后一次的排名排列
            Dim xingming As New List(Of String)
            Dim mingci As New Dictionary(Of String, String())
            ' Walking from the last exam backwards adds names in the last exam's rank order first;
            ' students missing from it are appended afterwards, in the order of the latest exam
            ' they appear in.
            For i = kaoshi.Length - 1 To 0 Step -1
                cmd.CommandText = "select 姓名,班级排名 from " & kaoshi(i) & " where 班级=? order by 班级排名"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@banji", com1banji.Text)
                myrs = cmd.ExecuteReader
                Do While myrs.Read
                    If Not mingci.ContainsKey(myrs(0)) Then
                        xingming.Add(myrs(0))
                        ' Each new student gets an array built from wus by dropping its first
                        ' character and splitting on commas; it needs at least kaoshi.Length
                        ' entries because slot i is written for every exam, and slots never
                        ' written keep their initial value.
                        mingci.Add(myrs(0), Split(Mid(wus(kaoshi.Length), 2), ","))
                    End If
                    ' If a name occurs twice in the same table, the rank read last overwrites the
                    ' earlier one.
                    mingci(myrs(0))(i) = myrs(1).ToString
                Loop
                myrs.Close()
            Next
            cmd.Parameters.Clear()
            ReDim zongname(xingming.Count - 1)
            For i = 0 To xingming.Count - 1
                Dim blen As Integer = 0
                ' Characters with Asc in 0–255 count as width 1 and all others as width 2, so a
                ' three-character Chinese name counts 6 and gets 10 spaces of padding to reach 16;
                ' names of width 16 or more get none.
                For j = 1 To Len(xingming(i))
                    If Asc(Mid(xingming(i), j, 1)) >= 0 And Asc(Mid(xingming(i), j, 1)) <= 255 Then blen = blen + 1 Else blen = blen + 2
                Next
                zongname(i) = xingming(i) & Space(Math.Max(16 - blen, 0))
                ' Each rank column is padded to 8 characters, e.g. "12" is followed by 6 spaces,
                ' which lines the columns up in the text export.
                For j = 0 To kaoshi.Length - 1
                    zongname(i) = zongname(i) & mingci(xingming(i))(j) & Space(8 - Len(mingci(xingming(i))(j)))
                Next
            Next
        End If
        ' The form is opened only after all the shared arrays are filled.
        Dim frmbijiao As New frmduli
        frmbijiao.Show()
    End Sub
#End Region
#Region "导出名单及"
    Private Sub cmd1daochu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1daochu.Click
        ' k starts at 0 and counts rows under the rising list, then is reset for the falling list.
        Dim k As Integer
        Dim saveexcel As New SaveFileDialog()                   '记住还要引入System.IO命名空间
        Dim bijiaobanji() As String
        ' This local variable hides the module-level one, so the shared string has to be reached
        ' as Module2.bijiaobanji.
        bijiaobanji = Split(Module2.bijiaobanji, ",")
        ' zongfenflag is set only by the comparison handler, so any other value means no
        ' comparison has run yet.
        If zongfenflag = 1 Then
            saveexcel.Filter = "EXCEL文件|*.xls"
            saveexcel.FilterIndex = 0
            saveexcel.FileName = bijiaobanji(bijiaobanji.Length - 1)
            If saveexcel.ShowDialog = DialogResult.OK Then
                Dim i As Integer
                Dim j As Integer
                ' Excel is driven through interop and kept hidden while the sheet is filled.
                Dim apl As New Excel.Application
                apl.Visible = False
                Dim wb As Excel.Workbook
                Dim ws As Excel.Worksheet
                ' Quitting Excel, dropping every reference and forcing a collection lets the
                ' hidden Excel process end once the file is saved, or when writing or saving fails.
                Try
                    wb = apl.Workbooks.Add
                    ws = CType(wb.Worksheets(1), Excel.Worksheet)
                    ws.Name = bijiaobanji(bijiaobanji.Length - 1)
                    With ws
                        .Cells(1, 1).value = "比较项目"
                        ' After this loop i equals the number of exams, so with two exams the
                        ' names fill rows 2 and 3, rows 4 and 5 stay blank, and the list headers
                        ' go on row 6.
                        For i = 0 To bijiaobanji.Length - 2
                            .Cells(i + 2, 1).value = bijiaobanji(i)
                        Next

                        .Cells(i + 4, 1).value = "进步名单共" & jinname.Length & "人"
                        ' The query sorted by smallest change first, so walking backwards puts the
                        ' largest improvements at the top of the sheet.
                        For j = jinname.Length - 1 To 0 Step -1
                            .Cells(i + 4 + k + 1, 1).value = jinname(j)
                            .Cells(i + 4 + k + 1, 2).value = jinmingci(j)
                            k = k + 1
                        Next
                        ' Declines go in columns 4–5, beside the improvements in columns 1–2;
                        ' unchanged names go in column 7 and unmatched names in column 9.
                        .Cells(i + 4, 4).value = "退步名单共" & tuiname.Length & "人"
                        k = 0
                        For j = tuiname.Length - 1 To 0 Step -1
                            .Cells(i + 4 + k + 1, 4).value = tuiname(j)
                            .Cells(i + 4 + k + 1, 5).value = tuimingci(j)
                            k = k + 1
                        Next
                        .Cells(i + 4, 7).value = "保持名单共" & baochiname.Length & "人"
                        ' The unchanged and unmatched lists are written in stored order, so j
                        ' gives the row offset directly and k is not needed.
                        For j = 0 To baochiname.Length - 1
                            .Cells(i + 4 + j + 1, 7).value = baochiname(j)
                        Next
                        .Cells(i + 4, 9).value = "未查到名单共" & weichadaoname.Length & "人"
                        For j = 0 To weichadaoname.Length - 1
                            .Cells(i + 4 + j + 1, 9).value = weichadaoname(j)
                        Next
                    End With
                    wb.SaveAs(saveexcel.FileName)
                Finally
                    apl.Application.Quit()
                    apl = Nothing
                    wb = Nothing
                    ws = Nothing
                    GC.Collect()
                End Try
                ' This message appears only when the Try block finished; if writing or saving
                ' throws, Finally still runs and then the exception leaves the handler before
                ' reaching here.
                MsgBox("成功导出！", MsgBoxStyle.Information, "提示")
            End If
        ElseIf zongfenflag = 2 Then
            saveexcel.Filter = "txt文件|*.txt"
            saveexcel.FilterIndex = 0
            saveexcel.FileName = bijiaobanji(bijiaobanji.Length - 1)
            If saveexcel.ShowDialog = DialogResult.OK Then
                Dim mysw As System.IO.StreamWriter
                Dim i As Integer
                ' File.CreateText creates the file or overwrites an existing one at the chosen
                ' path.
                mysw = System.IO.File.CreateText(saveexcel.FileName)
                mysw.WriteLine("比较项目")
                For i = 0 To bijiaobanji.Length - 2
                    mysw.WriteLine(bijiaobanji(i))
                Next
                ' Two lines holding a single space separate the exam list from the table.
                mysw.WriteLine(" ")
                mysw.WriteLine(" ")
                ' The rows were already padded into columns during the comparison, so they are
                ' written as they are.
                For i = 0 To zongname.Length - 1
                    mysw.WriteLine(zongname(i))
                Next

                mysw.Close()

                MsgBox("导出成功！", MsgBoxStyle.Information, "提醒")
            End If
        Else
            MsgBox("还没有进行比较，没有结果可导出！", MsgBoxStyle.Information, "提醒")
        End If

    End Sub

#End Region
#Region "界面隐藏"

    Private Sub txt1shou_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1shou.DoubleClick
        ' Double-clicking txt1shou switches txt1fenshu between enabled and disabled.
        txt1fenshu.Enabled = Not txt1fenshu.Enabled
    End Sub

#End Region
#Region "分步统计"
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Tab index 1 calls junfenfresh only while junfenflag is not 2; setting it to 2 afterwards
        ' makes later visits skip the refresh for as long as the flag keeps that value.
        If TabControl1.SelectedIndex = 1 Then
            If junfenflag = 2 Then
                Exit Sub
            Else

                Call junfenfresh()
                junfenflag = 2
            End If
        End If


    End Sub


#End Region
#Region "编写查询模块（造字符串方法）"
    Private Sub cmd2chaxun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2chaxun.Click
        ' The exam table is taken from listkaoshiname.Text, and nothing happens when no exam is
        ' selected.
        If listkaoshiname.SelectedIndex <> -1 Then    '有考试可选的前提下

            If txt3saixuan.Text = "" Then
                MsgBox("请输入要查询的信息！", MsgBoxStyle.Information, "提示")
                txt3saixuan.Focus()
                Exit Sub
            End If

            ' The top count is only checked with IsNumeric here; Val converts it when the SQL is
            ' built.
            If chk3top.Checked And Not IsNumeric(Trim(txt3taoshu.Text)) Then
                MsgBox("请输入要查询信息的记录数！", MsgBoxStyle.Information, "提示")
                txt3taoshu.Focus()
                Exit Sub
            End If
                ' Empty text is rejected only when the field-match option (index 1) is chosen,
                ' since the class option uses the checklist instead.
                If chk3string.Checked And Trim(txt3string.Text) = "" And com3string.SelectedIndex = 1 Then
                MsgBox("请输入完整的信息！", MsgBoxStyle.Information, "提示")
                txt3string.Focus()
                Exit Sub
            End If





            Dim paixu As String

            ' The branches combine three choices: text condition or not, class list (index 0) or
            ' field LIKE match, and top N or all rows. Each branch writes one ? for the score, or
            ' two for Between.
            If chk3string.Checked Then       '有字符条件的
                If com3string.SelectedIndex = 0 Then  '带班级
                    ' With no classes checked, no class filter is added, so all classes are
                    ' searched.
                    If chk2classes.CheckedItems.Count = 0 Then   '所有的班级名
                        If chk3top.Checked Then   '前多少名
                            ' paixu is set only for the two known captions; any other text leaves
                            ' it unassigned, so nothing follows "order by 分数".
                            Select Case com3shengjiang.Text
                                Case "升序"
                                    paixu = "asc"
                                Case "降序"
                                    paixu = "desc"
                            End Select

                            ' Between needs "? and ?", so the operator text is followed by two
                            ' markers.
                            If com3yunsuan.Text = "Between" Then      '在语句中间插入And
                                cmd.CommandText = "select top " & Val(Trim(txt3taoshu.Text)) & " * from " & listkaoshiname.Text & " where (分数 " & com3yunsuan.Text & " ? and ?)  order by 分数 " & paixu

                            Else
                                cmd.CommandText = "select top " & Val(Trim(txt3taoshu.Text)) & " * from " & listkaoshiname.Text & " where 分数 " & com3yunsuan.Text & " ?  order by 分数 " & paixu
                            End If
                        Else    '不到前多少名的
                            If com3yunsuan.Text = "Between" Then      '在语句中间插入And
                                ' Without a top count the rows are always ordered by descending
                                ' score.
                                cmd.CommandText = "select * from " & listkaoshiname.Text & " where (分数 " & com3yunsuan.Text & " ? and ?)  order by 分数 desc"

                            Else
                                cmd.CommandText = "select * from " & listkaoshiname.Text & " where 分数 " & com3yunsuan.Text & " ?  order by 分数 desc"
                            End If
                        End If

                    Else        '多选班级
                        Dim strbanji As String
                        Dim i As Integer
                        Dim str As Object
                        For Each str In chk2classes.CheckedItems
                            ' Builds a quoted list such as 'A','B', with a trailing comma that the
                            ' next lines cut off with Left before wrapping it in "in(...)".
                            strbanji = strbanji & "'" & str.ToString & "',"

                        Next
                        i = Len(strbanji)
                        strbanji = Microsoft.VisualBasic.Left(strbanji, i - 1)
                        strbanji = " and 班级 in(" & strbanji & ")"

                        If chk3top.Checked Then   '前多少名
                            Select Case com3shengjiang.Text
                                Case "升序"
                                    paixu = "asc"
                                Case "降序"
                                    paixu = "desc"
                            End Select

                            If com3yunsuan.Text = "Between" Then      '在语句中间插入And
                                cmd.CommandText = "select top " & Val(Trim(txt3taoshu.Text)) & " * from " & listkaoshiname.Text & " where (分数 " & com3yunsuan.Text & " ? and ?)" & strbanji & " order by 分数 " & paixu

                            Else
                                cmd.CommandText = "select top " & Val(Trim(txt3taoshu.Text)) & " * from " & listkaoshiname.Text & " where 分数 " & com3yunsuan.Text & " ?" & strbanji & "  order by 分数 " & paixu
                            End If
                        Else    '不到前多少名的
                            If com3yunsuan.Text = "Between" Then      '在语句中间插入And
                                cmd.CommandText = "select * from " & listkaoshiname.Text & " where (分数 " & com3yunsuan.Text & " ? and ?)" & strbanji & "  order by 分数 desc"

                            Else
                                cmd.CommandText = "select * from " & listkaoshiname.Text & " where 分数 " & com3yunsuan.Text & " ?" & strbanji & "  order by 分数 desc"
                            End If
                        End If
                    End If

                Else        '不带班级
                    If chk3top.Checked Then   '前多少名
                        Select Case com3shengjiang.Text
                            Case "升序"
                                paixu = "asc"
                            Case "降序"
                                paixu = "desc"
                        End Select

                        If com3yunsuan.Text = "Between" Then      '在语句中间插入And
                            ' The field name comes from com3string.Text and the operator from
                            ' com3like.Text, and the final ? takes the text value.
                            cmd.CommandText = "select top " & Val(Trim(txt3taoshu.Text)) & " * from " & listkaoshiname.Text & " where (分数 " & com3yunsuan.Text & " ? and ?) and " & com3string.Text & " " & com3like.Text & " ? order by 分数 " & paixu

                        Else
                            cmd.CommandText = "select top " & Val(Trim(txt3taoshu.Text)) & " * from " & listkaoshiname.Text & " where 分数 " & com3yunsuan.Text & " ? and " & com3string.Text & " " & com3like.Text & " ? order by 分数 " & paixu
                        End If
                    Else    '不到前多少名的
                        If com3yunsuan.Text = "Between" Then      '在语句中间插入And
                            cmd.CommandText = "select * from " & listkaoshiname.Text & " where (分数 " & com3yunsuan.Text & " ? and ?) and " & com3string.Text & " " & com3like.Text & " ? order by 分数 desc"

                        Else
                            cmd.CommandText = "select * from " & listkaoshiname.Text & " where 分数 " & com3yunsuan.Text & " ? and " & com3string.Text & " " & com3like.Text & " ? order by 分数 desc"
                        End If
                    End If
                End If

            Else                           '没有字符条件的

                ' With no text condition, only the score condition and the optional top count
                ' remain.
                If chk3top.Checked Then   '前多少名
                    Select Case com3shengjiang.Text
                        Case "升序"
                            paixu = "asc"
                        Case "降序"
                            paixu = "desc"
                    End Select

                    If com3yunsuan.Text = "Between" Then      '在语句中间插入And
                        cmd.CommandText = "select top " & Val(Trim(txt3taoshu.Text)) & " * from " & listkaoshiname.Text & " where 分数 " & com3yunsuan.Text & " ? and ? order by 分数 " & paixu
                    Else
                        cmd.CommandText = "select top " & Val(Trim(txt3taoshu.Text)) & " * from " & listkaoshiname.Text & " where 分数 " & com3yunsuan.Text & " ? order by 分数 " & paixu
                    End If
                Else    '不到前多少名的
                    If com3yunsuan.Text = "Between" Then      '在语句中间插入And
                        cmd.CommandText = "select * from " & listkaoshiname.Text & " where 分数 " & com3yunsuan.Text & " ? and ? order by 分数 desc"

                    Else
                        cmd.CommandText = "select * from " & listkaoshiname.Text & " where 分数 " & com3yunsuan.Text & " ? order by 分数 desc"
                    End If
                End If

            End If

            ' OleDb binds by position and ignores the names, so the score values are added first
            ' and the text value last, matching the order of the markers.
            cmd.Parameters.Clear()
            If com3yunsuan.Text = "Between" Then
                ' Between input must be two numbers separated by a single space, e.g. "60 80"
                ' gives 60 and 80; a single value is rejected here, after the SQL is built but
                ' before it runs.
                Dim serv As String() = Split(Trim(txt3saixuan.Text), " ")
                If UBound(serv) < 1 Then
                    MsgBox("请输入两个分数，中间用空格隔开！", MsgBoxStyle.Information, "提示")
                    txt3saixuan.Focus()
                    Exit Sub
                End If
                cmd.Parameters.AddWithValue("@fenshu1", Val(serv(0)))
                cmd.Parameters.AddWithValue("@fenshu2", Val(serv(1)))
            Else
                ' Val returns 0 for text that does not start with a number, so such input is
                ' compared against 0.
                cmd.Parameters.AddWithValue("@fenshu", Val(Trim(txt3saixuan.Text)))
            End If
            ' The text value is added only in field-match mode, which is the only mode whose SQL
            ' contains that extra marker.
            If chk3string.Checked And com3string.SelectedIndex <> 0 Then
                cmd.Parameters.AddWithValue("@txt3string", txt3string.Text)
            End If

            ' The table is cleared before filling so that results do not pile up across queries.
            ds.Tables("gaixie").Clear()
            da.SelectCommand = cmd
            da.Fill(ds, "gaixie")
            cmd.Parameters.Clear()
            ' The count is read from DataGridView1.RowCount after the fill.
            Label9.Text = "共有记录" & DataGridView1.RowCount & "条"
            Call chapaiming()
        End If
    End Sub
#Region "通配符一搭一搭的填写"
    Private Sub cmddange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddange.Click
        Dim a As Integer
        ' The caret position is saved, "_" is inserted there and the caret is put back just after
        ' it; e.g. "ab" with the caret at 1 becomes "a_b" with the caret at 2. Any selected text
        ' is kept, not replaced.
        a = txt3string.SelectionStart
        txt3string.Text = Microsoft.VisualBasic.Left(txt3string.Text, txt3string.SelectionStart) & "_" & Microsoft.VisualBasic.Right(txt3string.Text, Microsoft.VisualBasic.Len(txt3string.Text) - txt3string.SelectionStart)
        txt3string.SelectionStart = a + 1
    End Sub


    Private Sub cmdduoge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdduoge.Click
        Dim a As Integer
        a = txt3string.SelectionStart
        ' Same insertion as the single-character button, but it inserts "%".
        txt3string.Text = Microsoft.VisualBasic.Left(txt3string.Text, txt3string.SelectionStart) & "%" & Microsoft.VisualBasic.Right(txt3string.Text, Microsoft.VisualBasic.Len(txt3string.Text) - txt3string.SelectionStart)
        txt3string.SelectionStart = a + 1
    End Sub

    Private Sub txt3saixuan_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt3saixuan.GotFocus
        ' Selecting all on focus lets typing replace the old score value.
        txt3saixuan.SelectAll()
    End Sub

#End Region    '通配符一搭一搭的填写
    Private Sub com3string_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles com3string.SelectedIndexChanged
        ' Index 0 is class mode, which shows the class checklist and its controls and hides the
        ' LIKE operator and text box; any other index does the opposite.
        If com3string.SelectedIndex = 0 Then
            com3like.Visible = False
            txt3string.Visible = False
            chk2classes.Visible = True
            cmdselectnone.Visible = True
            Label12.Visible = True
        Else
            com3like.Visible = True
            txt3string.Visible = True
            chk2classes.Visible = False
            cmdselectnone.Visible = False
            Label12.Visible = False
        End If

    End Sub

#Region "显示排名（班级排名和查询排名）"
    Private Sub cmd2banpaiming_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2banpaiming.Click
        ' The button caption 显 or 隐 holds the current state and switches the 班级排名 column between
        ' shown and hidden.
        If cmd2banpaiming.Text = "显" Then
            cmd2banpaiming.Text = "隐"
            DataGridView1.Columns("班级排名").Visible = True
        Else
            cmd2banpaiming.Text = "显"
            DataGridView1.Columns("班级排名").Visible = False
        End If


    End Sub

    Private Sub cmd2chapaiming_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2chapaiming.Click
        ' Works the same way as the class rank button, but for the 查询排名 column.
        If cmd2chapaiming.Text = "显" Then
            cmd2chapaiming.Text = "隐"
            DataGridView1.Columns("查询排名").Visible = True
        Else
            cmd2chapaiming.Text = "显"
            DataGridView1.Columns("查询排名").Visible = False
        End If

    End Sub
#End Region
#End Region
End Class
