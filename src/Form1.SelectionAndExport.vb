' Handlers for a teacher's workspace. Homework, test and knowledge-point names in list1list are
' searched, annotated and exported to text or Excel, and the chosen ones are passed to reporting
' forms. On the class side, choosing a class fills the student list, and keyboard input in txtshou
' and txt2zhishishou steers the student and knowledge-point lists. Edits are written both to the
' cached DataSet ds and to the database through the shared OleDb command cmd. Several handlers
' assume that list positions match the row order of the DataTable behind them.
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Data.OleDb
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When the "no" option is checked, the knowledge-point text box and checklist are disabled.
    ''' Unchecking it enables them again and puts the caret in the text box.
    ''' </summary>
    Private Sub optno_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optno.CheckedChanged
        If optno.Checked = True Then
            txt1zhishi.Enabled = False
            chk1zhishilist.Enabled = False

        Else
            txt1zhishi.Enabled = True
            chk1zhishilist.Enabled = True
            txt1zhishi.Focus()
        End If
    End Sub

    Private Sub cmdquery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdquery.Click
        ' Old selections are cleared first, so afterwards only the current matches are selected
        ' and the count below counts only them.
        list1list.ClearSelected()
        Dim i As Integer
        For i = 0 To list1list.Items.Count - 1
            ' Like treats ?, # and * in the query as pattern characters, not literal text; a [ is
            ' written as [[] so that it matches itself. An empty query matches and selects every
            ' entry.
            If list1list.Items.Item(i) Like "*" & Replace(txtquery.Text, "[", "[[]") & "*" Then list1list.SetSelected(i, True)
        Next
        ' The label shows how many entries are selected after the search, for example "查询结果：3条记录".
        lblquery.Text = "查询结果：" & list1list.SelectedIndices.Count.ToString & "条记录"
    End Sub

    Private Sub cmdzuoyebeizhusave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdzuoyebeizhusave.Click
        ' Nothing is saved when no entry is selected. Only list modes 0 (homework) and 1 (test)
        ' are handled; any other mode saves nothing.
        If list1list.SelectedIndex <> -1 Then
            Select Case com1addlist.SelectedIndex()
                Case 0
                    ' The list position is used both as the row index in the cached table and as
                    ' the 排序 value in the WHERE clause. So the list order, the table's row order
                    ' and the stored 排序 values must all line up. The remark is in column 2 for
                    ' homework and in column 4 for tests.
                    ds.Tables("zuoyelist").Rows(list1list.SelectedIndex).Item(2) = txtzuoyebeizhu.Text
                    cmd.CommandText = "update zuoyelist set 备注=? where 排序=" & list1list.SelectedIndex & " and 分科标志=" & Module2.bytefenke
                    ' The remark is passed as a positional OleDb parameter; only the list position
                    ' and bytefenke are joined into the SQL text. The parameters are cleared again
                    ' afterwards because cmd is shared with other handlers.
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("?", txtzuoyebeizhu.Text)
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                Case 1
                    ds.Tables("kaoshilist").Rows(list1list.SelectedIndex).Item(4) = txtzuoyebeizhu.Text
                    cmd.CommandText = "update kaoshilist set 备注=? where 排序=" & list1list.SelectedIndex & " and 分科标志=" & Module2.bytefenke
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("?", txtzuoyebeizhu.Text)
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
            End Select
        End If
    End Sub

    Private Sub cmd1clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1clear.Click
        txtzuoyebeizhu.Text = ""
        txtzuoyebeizhu.Focus()
    End Sub
    Private Sub cmdgoact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdgoact.Click
        ' Switches to the second tab page (index 1).
        TabControl1.SelectedIndex = 1
    End Sub

    Private Sub cmd1export1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1export1.Click
        If rdb1txtfile.Checked = True Then
            '导出成txt文件
            Dim mydialog As New SaveFileDialog
            Dim exportStr As String
            mydialog.Filter = "TXT文件|*.txt"
            mydialog.FilterIndex = 0
            ' The suggested file name follows the list mode: homework names, test names or
            ' knowledge points.
            Select Case com1addlist.SelectedIndex
                Case 0
                    mydialog.FileName = "作业名称列表"
                Case 1
                    mydialog.FileName = "测试名称列表"
                Case 2
                    mydialog.FileName = "知识点列表"
            End Select

            If mydialog.ShowDialog() = DialogResult.OK Then
                Dim varStreamWriter As StreamWriter = File.CreateText(mydialog.FileName)

                ' exportStr starts as Nothing, which string concatenation treats as empty. Each
                ' selected item is followed by CRLF, and WriteLine then adds one more line break,
                ' so two selected items give three lines.
                For Each Item In list1list.SelectedItems
                    '将lis#1中的内容逐个赋给字符串
                    exportStr = exportStr & Item.ToString & vbCrLf
                Next

                varStreamWriter.WriteLine(exportStr)
                ' With no items selected, the file holds only a single blank line.
                varStreamWriter.Close() '必要，否则内存泄漏
                MsgBox("成功导出！", MsgBoxStyle.Information, "提醒")
            End If
        Else
            '导出成excel文件
            Dim mydialog As New SaveFileDialog
            Dim i As Integer
            mydialog.Filter = "Excel文件|*.xls"
            mydialog.FilterIndex = 0
            Select Case com1addlist.SelectedIndex
                Case 0
                    mydialog.FileName = "作业名称列表"
                Case 1
                    mydialog.FileName = "测试名称列表"
                Case 2
                    mydialog.FileName = "知识点列表"
            End Select
            If mydialog.ShowDialog() = DialogResult.OK Then
                ' This needs Excel installed on the machine. Quit is called before the references
                ' are dropped, and GC.Collect then releases the COM objects so no hidden Excel
                ' process keeps running, also when writing or saving fails.
                Dim xlsApp As New Excel.Application
                xlsApp.Visible = False
                Dim xlsBook As Excel.Workbook = xlsApp.Workbooks.Add
                ' Items go into column A of the workbook's first sheet, one per row from row 1.
                ' Three selected items fill A1 to A3.
                Dim xlsSheet As Excel.Worksheet = xlsBook.Worksheets.Item(1)
                Try
                    i = 1
                    For Each item1 In list1list.SelectedItems
                        '将lis#1中的内容逐个赋给Excel中的单元格
                        xlsSheet.Cells(i, 1) = item1.ToString
                        i += 1
                    Next
                    xlsBook.SaveAs(mydialog.FileName)
                Finally
                    xlsApp.Application.Quit()
                    xlsSheet = Nothing
                    xlsBook = Nothing
                    xlsApp = Nothing
                    GC.Collect()
                End Try
                MsgBox("成功导出！", MsgBoxStyle.Information, "提醒")
            End If
        End If
    End Sub

    Private Sub cmd1zuoyedaochu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1zuoyedaochu.Click
        ' Both branches build the same list of selected positions and differ only in the code
        ' after the semicolon: 0 for correction records, 2 for statistics.
        If rdb1schoolworkrecord.Checked = True Then
            If list1list.SelectedIndices.Count = 0 Then
                MsgBox("请先选中需要查看批改记录的作业名称！", vbInformation, "提醒")
            Else
                Dim selectedvalue As Integer
                Dim strexamtemp As String
                For Each selectedvalue In list1list.SelectedIndices
                    ' strexamtemp starts as Nothing and collects each selected index followed by a
                    ' comma. Selections 0, 2 and 5 give "0,2,5,".
                    strexamtemp = strexamtemp + selectedvalue.ToString & ","
                Next
                ' Dropping the last character removes the trailing comma, so "0,2,5," becomes
                ' "0,2,5". The check for an empty selection above ensures there is a comma to
                ' drop.
                strexamtemp = Strings.Left(strexamtemp, Len(strexamtemp) - 1)
                ' strexamname is set before the new Form1_2 is shown. With the example above it
                ' becomes "0,2,5;0".
                strexamname = strexamtemp & ";0"
                Dim form As New Form1_2
                form.Show()
            End If
        Else
            If list1list.SelectedIndices.Count = 0 Then
                MsgBox("请先选中需要参加统计的作业名称！", vbInformation, "提醒")
            Else
                Dim selectedvalue As Integer
                Dim strexamtemp As String
                For Each selectedvalue In list1list.SelectedIndices
                    strexamtemp = strexamtemp + selectedvalue.ToString & ","
                Next
                strexamtemp = Strings.Left(strexamtemp, Len(strexamtemp) - 1)
                strexamname = strexamtemp & ";2"
                Dim form As New Form1_2
                form.Show()
            End If
        End If
    End Sub
    Private Sub cmd1zhishitotall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1zhishitotall.Click
        ' Each click opens a new, non-modal Form1_1.
        Dim frmzhishi As New Form1_1
        frmzhishi.Show()
    End Sub

    Private Sub cmd1query1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1query1.Click
        If list1list.SelectedIndices.Count = 0 Then
            MsgBox("请至少选择一个测试名称！", vbInformation, "提醒")
        Else
            Dim selectedvalue As Integer
            Dim strexamtemp As String
            ' Every selected test is checked before anything is built. If a test's kaoshilist
            ' column 2 holds "无", the user is warned and the handler exits without setting
            ' strexamname or opening a form.
            For Each selectedvalue In list1list.SelectedIndices
                If ds.Tables("kaoshilist").Rows(selectedvalue).Item(2) = "无" Then
                    MsgBox("《" & list1list.Items(selectedvalue) & "》没有相关知识点记录，请确认选择！", vbInformation, "提醒")
                    Exit Sub
                End If
            Next
            For Each selectedvalue In list1list.SelectedIndices
                strexamtemp = strexamtemp + selectedvalue.ToString & ","
            Next
            strexamtemp = Strings.Left(strexamtemp, Len(strexamtemp) - 1)
            ' The suffix is 1 when rdb1instudent is checked and 3 otherwise. For example, "1,4"
            ' becomes "1,4;1".
            If rdb1instudent.Checked = True Then
                strexamname = strexamtemp & ";1"
            Else
                strexamname = strexamtemp & ";3"
            End If

            Dim form As New Form1_2
            form.Show()
        End If
    End Sub

    Private Sub listbanji_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listbanji.SelectedIndexChanged
        If listbanji.SelectedIndex <> -1 Then
            listxuesheng.Items.Clear()
            Dim intbanjirese As Integer
            ' The class list's text is used as the name of a DataTable in ds. Students are added
            ' in the table's row order, from column 0, so a student's list position equals their
            ' row index; txtshou_TextChanged depends on this.
            For intbanjirese = 0 To ds.Tables(listbanji.Text).Rows.Count - 1
                listxuesheng.Items.Add(ds.Tables(listbanji.Text).Rows(intbanjirese).Item(0))
            Next
            If listxuesheng.Items.Count <> 0 Then listxuesheng.SelectedIndex = 0
            Label2.Text = "共" & listxuesheng.Items.Count & "人"
            ' dv is pointed at the chosen class table before the history and total refreshes run.
            dv.Table = ds.Tables(listbanji.Text)
            dancilishifresh()
            lishisum()
            txtshou.Text = ""
            txtshou.Focus()
        Else
            listxuesheng.Items.Clear()
            cmdjia.Enabled = False
            txtshou.Text = ""
            txtshou.Focus()
            ' Leaving here skips the block below when no class is selected.
            Exit Sub
        End If
        If comgongneng.SelectedIndex = 1 Then
            kgpanduan()
            listjiaozuoye.Items.Clear()
            Label11.Text = "已交作业学生人数为：" & listjiaozuoye.Items.Count & "人"
        End If
    End Sub

    Private Sub comgongneng_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comgongneng.SelectedIndexChanged

        ' The branch is chosen by the item's text, not its index. The two work modes also switch
        ' com1addlist to tests (1) or homework (0) and preselect the last name in list1list.
        Select Case comgongneng.Text
            Case "日常谈话"
                grptanhua.Visible = True
                grpzuoyekaoshi.Visible = False
                grpdancizuoye.Visible = False
                grpsuijichaxun.Visible = True
                listnozuoye.Enabled = False
                If listbanji.SelectedIndex <> -1 Then
                    lishisum()
                End If
            Case "试卷错误"
                grptanhua.Visible = False
                grpzuoyekaoshi.Visible = True
                grpdancizuoye.Visible = True
                grpsuijichaxun.Visible = False
                listnozuoye.Enabled = True
                grpoption.Visible = False
                grpzuoyechuli.Visible = False
                grp2dangqian.Visible = True
                grp2lishi.Visible = True
                com1addlist.SelectedIndex = 1
                If list1list.Items.Count <> 0 Then
                    list1list.SelectedIndex = list1list.Items.Count - 1
                End If
                Label9.Text = "正在处理试卷错误："
                If list1list.SelectedIndex = -1 Then
                    txtname.Text = "未选择任何名称"
                Else
                    txtname.Text = list1list.Text
                End If
                If listbanji.SelectedIndex <> -1 Then
                    dancilishifresh()
                    lishisum()
                End If
                If listxuesheng.SelectedIndex <> -1 Then
                    zhishitongji()
                End If
            Case "作业交送"
                grptanhua.Visible = False
                grpzuoyekaoshi.Visible = True
                grpdancizuoye.Visible = True
                grpsuijichaxun.Visible = False
                listnozuoye.Enabled = True
                grpoption.Visible = True
                grpzuoyechuli.Visible = True
                grp2dangqian.Visible = False
                grp2lishi.Visible = False
                com1addlist.SelectedIndex = 0
                If list1list.Items.Count <> 0 Then
                    list1list.SelectedIndex = list1list.Items.Count - 1
                End If
                Label9.Text = "正在处理作业交送："
                If list1list.SelectedIndex = -1 Then
                    txtname.Text = "未选择任何名称"
                Else
                    txtname.Text = list1list.Text
                End If
                Label11.Text = "已交作业名单及人数"
                listjiaozuoye.Items.Clear()
                If listbanji.SelectedIndex <> -1 Then
                    dancilishifresh()
                    lishisum()
                End If
        End Select
        ' Whatever the mode, the student-dependent view is refreshed when a student is selected
        ' and cleared otherwise.
        If listxuesheng.SelectedIndex <> -1 Then
            listfresh()
        Else
            listclear()
        End If
        cmdjia.Enabled = True
        txtshou.Text = ""
        txtshou.Focus()
    End Sub

    Private Sub listxuesheng_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listxuesheng.SelectedIndexChanged
        ' When nogengxin is 1, changing the selected student refreshes nothing.
        If nogengxin <> 1 Then
            listfresh()
            fenshufresh()
            If comgongneng.SelectedIndex = 2 Then
                zhishitongji()
            End If
            cmdjia.Enabled = True
            ' isupdown is set by the arrow-key path in txtshou_KeyUp. In that case the search text
            ' is cleared and the flag reset, so a selection moved by arrow keys does not keep a
            ' stale prefix.
            If isupdown = 1 Then
                txtshou.Text = ""
                txtshou.Focus()
                isupdown = 0
            End If
        End If


    End Sub

    Private Sub optyijiao_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optyijiao.CheckedChanged
        ' While the handed-in option is checked, the processing group is enabled and the two
        ' per-student buttons are disabled. Unchecking it re-enables the other controls and clears
        ' the handed-in list.
        If optyijiao.Checked = True Then
            grpzuoyechuli.Enabled = True
            cmdjiaozuoye.Enabled = False
            cmdjian1.Enabled = False

        Else
            grpzuoyechuli.Enabled = False
            listjiaozuoye.Items.Clear()
            Label11.Text = ""
            comgongneng.Enabled = True
            listbanji.Enabled = True
            grpbeizhu.Enabled = True
            Dim intbanjirese As Integer
            ' Every row of the current class table whose column 7 is 1 is reset to 0. This changes
            ' only the cached DataSet, not the database.
            For intbanjirese = 0 To ds.Tables(listbanji.Text).Rows.Count - 1
                If ds.Tables(listbanji.Text).Rows(intbanjirese).Item(7) = 1 Then
                    ds.Tables(listbanji.Text).Rows(intbanjirese).Item(7) = 0
                End If
            Next
        End If
        cmdjia.Enabled = True
    End Sub


    Private Sub listlishi_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listlishi.SelectedIndexChanged
        ' kgpanduan runs only in function mode 1; zhishifresh runs on every history selection.
        If comgongneng.SelectedIndex = 1 Then
            kgpanduan()
        End If
        zhishifresh()
    End Sub

    Private Sub list2zhishiname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles list2zhishiname.SelectedIndexChanged
        If list2zhishiname.SelectedIndex <> -1 Then
            ' The two lists are kept in lockstep for both selection and scroll position, so row n
            ' of the names lines up with row n of the counts. The count handler below does the
            ' same in the other direction.
            list2zhishicount.SelectedIndex = list2zhishiname.SelectedIndex
            list2zhishicount.TopIndex = list2zhishiname.TopIndex
        End If
    End Sub

    Private Sub list2zhishicount_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles list2zhishicount.SelectedIndexChanged
        If list2zhishicount.SelectedIndex <> -1 Then
            list2zhishiname.SelectedIndex = list2zhishicount.SelectedIndex
            list2zhishiname.TopIndex = list2zhishicount.TopIndex
        End If
    End Sub

    Private Sub chk2listdangqian_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chk2listdangqian.ItemCheck
        ' When isadd is nonzero, a check change updates no counts.
        If isadd = 0 Then
            Dim zhishilist1() As String
            zhishilist1 = Split(zhishilist, ",", , CompareMethod.Binary)
            Dim i As Integer
            Dim i1 As Integer
            Dim zhishicode As Integer
            ' The item is located through SelectedIndex rather than e.Index, so this relies on the
            ' toggled item also being the selected one. The space-key path in
            ' txt2zhishishou_KeyUp keeps to that rule. The code comes from position n of the
            ' comma list zhishilist, and Val turns a non-numeric entry into 0.
            zhishicode = Val(zhishilist1(chk2listdangqian.SelectedIndex))
            ' ItemCheck fires before the new state is applied, so GetItemChecked still returns the
            ' old state. Checking an unchecked item adds one to 错误次数, and unchecking subtracts
            ' one.
            If chk2listdangqian.GetItemChecked(chk2listdangqian.SelectedIndex) = False Then
                For i = 0 To ds.Tables("zhishilist").Rows.Count - 1
                    ' Only the first zhishilist row whose column 3 equals the code is changed. The
                    ' new count is worked out from the cached column 1, so a cached 4 becomes 5 in
                    ' both the SQL and the cache. The row is keyed by the knowledge-point name in
                    ' column 0.
                    If ds.Tables("zhishilist").Rows(i).Item(3) = zhishicode Then
                        cmd.CommandText = "update zhishilist set 错误次数=" & ds.Tables("zhishilist").Rows(i).Item(1) + 1 & " where 知识点=?"
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("?", ds.Tables("zhishilist").Rows(i).Item(0))
                        cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()
                        ds.Tables("zhishilist").Rows(i).Item(1) += 1
                        Exit For
                    End If
                Next
            Else
                For i1 = 0 To ds.Tables("zhishilist").Rows.Count - 1
                    If ds.Tables("zhishilist").Rows(i1).Item(3) = zhishicode Then
                        cmd.CommandText = "update zhishilist set 错误次数=" & ds.Tables("zhishilist").Rows(i1).Item(1) - 1 & " where 知识点=?"
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("?", ds.Tables("zhishilist").Rows(i1).Item(0))
                        cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()
                        ds.Tables("zhishilist").Rows(i1).Item(1) -= 1
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub txtshou_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtshou.TextChanged
        ' A search runs only when a class and a student are selected and the text is not empty.
        ' Text ending in a space or "-" is skipped because those keys trigger the add and subtract
        ' actions in txtshou_KeyUp.
        If listbanji.SelectedIndex <> -1 And Strings.Right(txtshou.Text, 1) <> " " And Strings.Right(txtshou.Text, 1) <> "-" And txtshou.Text <> "" And listxuesheng.SelectedIndex <> -1 Then
            Dim intfindname As Integer
            For intfindname = 0 To ds.Tables(listbanji.Text).Rows.Count - 1
                ' The first row whose column 1 begins with the typed text, ignoring case, is
                ' selected; "zh" matches a value beginning with "ZH". The row index is used
                ' directly as the list position.
                If UCase(txtshou.Text) = UCase(Strings.Left(ds.Tables(listbanji.Text).Rows(intfindname).Item(1), Len(txtshou.Text))) Then
                    listxuesheng.SelectedIndex = intfindname
                    listxuesheng.TopIndex = intfindname
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub txtshou_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtshou.KeyUp

        If listxuesheng.SelectedIndex <> -1 Then
            If e.KeyCode = Keys.Down Then
                If listxuesheng.SelectedIndex <> listxuesheng.Items.Count - 1 Then
                    ' isupdown is set before the selection moves, so
                    ' listxuesheng_SelectedIndexChanged sees it and clears the search box.
                    isupdown = 1
                    listxuesheng.SelectedIndex += 1
                End If

            ElseIf e.KeyCode = Keys.Up Then
                If listxuesheng.SelectedIndex <> 0 Then
                    isupdown = 1
                    listxuesheng.SelectedIndex -= 1
                    ' Moves the caret to the end of the search text.
                    txtshou.SelectionStart = Len(txtshou.Text)

                End If
            ElseIf e.KeyCode = Keys.Space Then
                ' Space does the same as the add button, but only while that button is enabled.
                ' Minus does the subtract action only in function mode 1.
                If cmdjia.Enabled = True Then
                    cmdjia_Click(sender, e)
                End If
            ElseIf e.KeyCode = Keys.OemMinus Then
                If comgongneng.SelectedIndex = 1 Then
                    cmdjian1_Click(sender, e)
                End If
            End If
        End If
    End Sub

    Private Sub txt2zhishishou_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt2zhishishou.TextChanged
        ' Text ending in a space is skipped, because space toggles the current item in
        ' txt2zhishishou_KeyUp.
        If chk2listdangqian.Items.Count <> 0 And Strings.Right(txt2zhishishou.Text, 1) <> " " And txt2zhishishou.Text <> "" Then
            Dim intfindname As Integer
            ' zhishidangan is searched by prefix, ignoring case, and the match's array index is
            ' used as the checklist position. So the array and the checklist items must be in the
            ' same order.
            For intfindname = 0 To zhishidangan.Length - 1
                If UCase(txt2zhishishou.Text) = UCase(Strings.Left(zhishidangan(intfindname), Len(txt2zhishishou.Text))) Then
                    chk2listdangqian.SelectedIndex = intfindname
                    chk2listdangqian.TopIndex = intfindname
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub txt2zhishishou_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt2zhishishou.KeyUp
        If chk2listdangqian.SelectedIndex <> -1 Then
            If e.KeyCode = Keys.Down Then
                If chk2listdangqian.SelectedIndex <> chk2listdangqian.Items.Count - 1 Then
                    chk2listdangqian.SelectedIndex += 1

                End If

            ElseIf e.KeyCode = Keys.Up Then
                If chk2listdangqian.SelectedIndex <> 0 Then
                    chk2listdangqian.SelectedIndex -= 1
                End If
            ElseIf e.KeyCode = Keys.Space Then
                ' The item toggled here is the selected one, which is what
                ' chk2listdangqian_ItemCheck needs to find its code. The search text is then
                ' cleared so the next search starts fresh.
                chk2listdangqian.SetItemChecked(chk2listdangqian.SelectedIndex, Not chk2listdangqian.CheckedItems.Contains(chk2listdangqian.SelectedItem))
                txt2zhishishou.Text = ""
            ElseIf e.KeyCode = Keys.Enter Then
                ' Enter applies the knowledge-point changes through the same handler as the change
                ' button.
                cmd2alterzhishi_Click(sender, e)
            End If
        End If
    End Sub

    Private Sub listxuesheng_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listxuesheng.DoubleClick
        ' A double-click does the same as pressing space in txtshou, under the same check that the
        ' add button is enabled.
        If cmdjia.Enabled = True Then
            cmdjia_Click(sender, e)
        End If
    End Sub
End Class
