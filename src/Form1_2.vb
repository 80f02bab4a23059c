''' <summary>
''' Shows homework-submission and knowledge-point error statistics for one class at a time in a
''' grid, and exports them to Excel. Load fills the DataSet with this subject's class tables and
''' with the homework or test lists. The last ';'-separated part of strexamname then picks one of
''' four modes ("0" per homework, "1" per student per test, "2" per student's homework, "3" per
''' knowledge point), and the mode decides the columns of tabelnew, which stays bound to
''' DataGridView1. Changing the selected class, or in modes "1" and "3" the selected test, rebuilds
''' tabelnew's rows from the class table. The export routine drives those same handlers by setting
''' SelectedIndex, so each sheet receives what the grid holds for the selection made just before it
''' is written.
''' </summary>
Public Class Form1_2
    ''' <summary>
    ''' One command object is reused for every query by rewriting CommandText, and da keeps it as
    ''' its SelectCommand, so each Fill runs whatever text was set last.
    ''' </summary>
    Dim cmd As New OleDb.OleDbCommand
    Dim da As New OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Holds table "list", one table per class named after its database table, and the zuoyelist,
    ''' kaoshilist and zhishilist tables; the handlers look these up by name, with listbanji.Text as
    ''' the class table name.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' Result table bound to the grid; Load sets its columns once per mode, except in mode "1",
    ''' where the knowledge-point columns change with the selected test.
    ''' </summary>
    Dim tabelnew As New DataTable
    ''' <summary>
    ''' Parts of strexamname split on ';': element 0 is a comma-separated list of row indices into
    ''' zuoyelist or kaoshilist, and the last element is the mode digit that every handler switches
    ''' on.
    ''' </summary>
    Dim aexam() As String
    '0表示作业，1表示知识点,2表示学生作业
    ''' <summary>
    ''' 操作标记
    ''' </summary>
    ''' <remarks></remarks>
    Dim flag As Byte
    ''' <summary>
    ''' 选定考试的所有知识点
    ''' </summary>
    ''' <remarks></remarks>
    Dim bzhishi() As String
    ''' <summary>
    ''' 保存测试名称
    ''' </summary>
    ''' <remarks></remarks>
    Dim examlist() As String
    ''' <summary>
    ''' 装入数据
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form1_2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every later query, including the reader in banjiload, runs on this connection through
        ' the same cmd.
        cmd.Connection = con
        cmd.CommandType = CommandType.Text
        '得到所有班级表
        cmd.CommandText = "select * from list where 分科标志=" & bytefenke
        ' Fills table "list" with this subject's rows; column 0 of each row is taken as a class
        ' table name in the loops below.
        da.SelectCommand = cmd
        da.Fill(ds, "list")
        Dim tabletemp As New DataTable
        tabletemp = ds.Tables("list")
        ' isviewall chooses the students loaded: 0 only rows with 在校='是', 1 only '否', 2 all of
        ' them, each ordered by 大写 and stored under the same table name it has in the database.
        Select Case isviewall
            Case 0
                For i = 0 To tabletemp.Rows.Count - 1
                    cmd.CommandText = "select * from " & tabletemp.Rows(i)(0) & " where 在校='是' ORDER BY 大写"
                    da.Fill(ds, tabletemp.Rows(i)(0))
                Next
            Case 1
                For i = 0 To tabletemp.Rows.Count - 1
                    cmd.CommandText = "select * from " & tabletemp.Rows(i)(0) & " where 在校='否' ORDER BY 大写"
                    da.Fill(ds, tabletemp.Rows(i)(0))
                Next
            Case 2
                For i = 0 To tabletemp.Rows.Count - 1
                    cmd.CommandText = "select * from " & tabletemp.Rows(i)(0) & " ORDER BY 大写"
                    da.Fill(ds, tabletemp.Rows(i)(0))
                Next
        End Select
        ' The mode is the last part, so for example "0,2,5;0" gives aexam(0) = "0,2,5" and mode
        ' "0".
        aexam = Split(strexamname, ";")
        Select Case aexam(aexam.Length - 1)
            Case "0"
                lblexamname.Visible = False
                listexamname.Visible = False
                ' Mode "0" needs the homework list for names and notes; its rows are addressed by
                ' position, so the order by 排序 must match the positions stored in aexam(0).
                cmd.CommandText = "select * from zuoyelist where 分科标志=" & bytefenke & " order by 排序"
                da.SelectCommand = cmd
                da.Fill(ds, "zuoyelist")
                Dim column1 As New DataColumn("作业名称", Type.GetType("System.String"))
                Me.tabelnew.Columns.Add(column1)
                Dim column2 As New DataColumn("作业批改备注", Type.GetType("System.String"))
                Me.tabelnew.Columns.Add(column2)
                Dim column3 As New DataColumn("未及时交送人数", Type.GetType("System.Byte"))
                Me.tabelnew.Columns.Add(column3)
                Dim column4 As New DataColumn("未及时交送名单", Type.GetType("System.String"))
                Me.tabelnew.Columns.Add(column4)
                Dim column5 As New DataColumn("至今仍未交人数", Type.GetType("System.Byte"))
                Me.tabelnew.Columns.Add(column5)
                Dim column6 As New DataColumn("至今仍未交名单", Type.GetType("System.String"))
                Me.tabelnew.Columns.Add(column6)
                Label1.Text = "作业批改记录："
                Me.Text = "以作业名称为单位进行作业交送的统计）"
            Case "1"
                lblexamname.Visible = True
                listexamname.Visible = True
                cmd.CommandText = "select * from kaoshilist where 分科标志=" & bytefenke & " order by 排序"
                da.SelectCommand = cmd
                da.Fill(ds, "kaoshilist")
                cmd.CommandText = "select * from zhishilist where 分科标志=" & bytefenke & " order by 排序"
                da.SelectCommand = cmd
                da.Fill(ds, "zhishilist")
                ' Each examlist entry is a kaoshilist row index and the test name in column 0 of
                ' that row is listed, so position n in listexamname corresponds to examlist(n).
                examlist = Split(aexam(0), ",")
                For i = 0 To examlist.Length - 1
                    listexamname.Items.Add(ds.Tables("kaoshilist").Rows(Val(examlist(i)))(0))
                Next
                ' Selecting the first test fires listexamname_SelectedIndexChanged right away,
                ' which sets bzhishi; its statistics call returns early because no class is
                ' selected yet, and the class selection made in banjiload builds the grid
                ' afterwards.
                listexamname.SelectedIndex = 0
                Me.Text = "以学生为单位进行知识点错误统计"
            Case "2"
                lblexamname.Visible = False
                listexamname.Visible = False
                ' Mode "2" uses the same homework list, but its columns are per student rather
                ' than per homework.
                cmd.CommandText = "select * from zuoyelist where 分科标志=" & bytefenke & " order by 排序"
                da.SelectCommand = cmd
                da.Fill(ds, "zuoyelist")
                Dim column7 As New DataColumn("学生姓名", Type.GetType("System.String"))
                Me.tabelnew.Columns.Add(column7)
                Dim column8 As New DataColumn("未及时交送次数", Type.GetType("System.Byte"))
                Me.tabelnew.Columns.Add(column8)
                Dim column9 As New DataColumn("未及时交送作业名称", Type.GetType("System.String"))
                Me.tabelnew.Columns.Add(column9)
                Dim column10 As New DataColumn("至今仍未交次数", Type.GetType("System.Byte"))
                Me.tabelnew.Columns.Add(column10)
                Dim column11 As New DataColumn("至今仍未交作业名称", Type.GetType("System.String"))
                Me.tabelnew.Columns.Add(column11)

                Label1.Text = "学生作业交送统计："
                Me.Text = "以学生为单位进行作业交送的统计"
            Case "3"
                lblexamname.Visible = True
                listexamname.Visible = True
                '添加考试列表
                cmd.CommandText = "select * from kaoshilist where 分科标志=" & bytefenke & " order by 排序"
                da.SelectCommand = cmd
                da.Fill(ds, "kaoshilist")
                cmd.CommandText = "select * from zhishilist where 分科标志=" & bytefenke & " order by 排序"
                da.SelectCommand = cmd
                da.Fill(ds, "zhishilist")
                ' Same mapping as in mode "1": list position n stands for kaoshilist row
                ' examlist(n).
                examlist = Split(aexam(0), ",")
                For i = 0 To examlist.Length - 1
                    listexamname.Items.Add(ds.Tables("kaoshilist").Rows(Val(examlist(i)))(0))
                Next
                ' As in mode "1", this sets bzhishi now, and totalinzhishi returns early until
                ' banjiload selects a class.
                listexamname.SelectedIndex = 0
                '设置列名
                Dim column1 As New DataColumn("知识点名称", Type.GetType("System.String"))
                Me.tabelnew.Columns.Add(column1)
                Dim column2 As New DataColumn("当前测试错误次数", Type.GetType("System.Byte"))
                Me.tabelnew.Columns.Add(column2)
                Dim column3 As New DataColumn("错误学生名单明细", Type.GetType("System.String"))
                Me.tabelnew.Columns.Add(column3)
                Me.Text = "以知识点为单位进行知识点错误统计"
        End Select
        ' Bound once here; in mode "1" totalinstudent rebinds after changing columns.
        Me.DataGridView1.DataSource = Me.tabelnew
        ' Must run after the columns, tables and bzhishi are prepared above, because selecting its
        ' first class fires listbanji_SelectedIndexChanged, which fills tabelnew.
        Call banjiload()
        If jy() = 0 Then cmdexport.Enabled = False
    End Sub
    ''' <summary>
    ''' 1、作业批改统计。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub listbanji_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listbanji.SelectedIndexChanged
        ' Nothing to compute until a class is selected.
        If listbanji.SelectedIndex = -1 Then Exit Sub
        ' Clear removes the rows only; the columns made in Load stay in place.
        Me.tabelnew.Clear()
        Select Case aexam(aexam.Length - 1)
            Case "0"
                ' Mode "0" makes one row per selected homework, taking the homework positions from
                ' aexam(0).
                Dim mystrsplit() As String = Split(aexam(0), ",")
                Dim newrow As DataRow
                Dim j As Integer
                Dim s1, s2 As String
                For i = 0 To mystrsplit.Length - 1
                    newrow = tabelnew.NewRow
                    ' Column 0 of the zuoyelist row goes into the name column and column 2 into
                    ' the correction-note column.
                    newrow.Item(0) = ds.Tables("zuoyelist").Rows(Val(mystrsplit(i)))(0)
                    newrow.Item(1) = ds.Tables("zuoyelist").Rows(Val(mystrsplit(i)))(2)
                    s1 = ""
                    s2 = ""
                    ' Column 3 of a student row holds one character per homework in zuoyelist
                    ' order, so character k+1 belongs to homework index k; '否' there adds the
                    ' student's name (column 0) to s1, and column 4 is read the same way into s2.
                    For j = 0 To ds.Tables(listbanji.Text).Rows.Count - 1
                        Dim strs As String = ds.Tables(listbanji.Text).Rows(j)(3)
                        If Mid(strs, Val(mystrsplit(i)) + 1, 1) = "否" Then
                            s1 = s1 & ds.Tables(listbanji.Text).Rows(j)(0) & "、"
                        End If
                        strs = ds.Tables(listbanji.Text).Rows(j)(4)
                        If Mid(strs, Val(mystrsplit(i)) + 1, 1) = "否" Then
                            s2 = s2 & ds.Tables(listbanji.Text).Rows(j)(0) & "、"
                        End If
                    Next
                    ' Counts come from splitting the trimmed list: "A、B、" becomes "A、B" and splits
                    ' into 2 names. The still-missing columns are filled from s2 only inside this
                    ' branch; when s1 is empty, all four count and list columns are set to zero or
                    ' empty.
                    If s1 <> "" Then
                        s1 = Microsoft.VisualBasic.Left(s1, Len(s1) - 1)
                        Dim mystr() As String = Split(s1, "、")
                        newrow(2) = mystr.Length
                        newrow(3) = s1
                        If s2 <> "" Then
                            s2 = Microsoft.VisualBasic.Left(s2, Len(s2) - 1)
                            Dim mys() As String = Split(s2, "、")
                            newrow(4) = mys.Length
                            newrow(5) = s2
                        Else
                            '没有扣除分数的
                            newrow(4) = 0
                            newrow(5) = ""
                        End If
                    Else
                        '全部交送的
                        newrow(2) = 0
                        newrow(3) = ""
                        newrow(4) = 0
                        newrow(5) = ""
                    End If
                    tabelnew.Rows.Add(newrow)
                Next
            ' A class change in mode "1" keeps the knowledge-point columns of the current test, so
            ' flag 0 only clears rows.
            Case "1"
                flag = 0
                totalinstudent()
            Case "2"
                '学生作业批改情况。
                Dim mystrsplit() As String = Split(aexam(0), ",")
                Dim j As Integer
                Dim s1, s2 As String
                Dim newrow As DataRow
                Dim mystr() As String
                For i = 0 To ds.Tables(listbanji.Text).Rows.Count - 1
                    s1 = ""
                    s2 = ""
                    newrow = tabelnew.NewRow
                    For j = 0 To mystrsplit.Length - 1
                        If Mid(ds.Tables(listbanji.Text).Rows(i)(3), Val(mystrsplit(j)) + 1, 1) = "否" Then
                            s1 = s1 & ds.Tables("zuoyelist").Rows(Val(mystrsplit(j)))(0) & "、"
                        End If
                        If Mid(ds.Tables(listbanji.Text).Rows(i)(4), Val(mystrsplit(j)) + 1, 1) = "否" Then
                            s2 = s2 & ds.Tables("zuoyelist").Rows(Val(mystrsplit(j)))(0) & "、"
                        End If
                    Next
                    newrow(0) = ds.Tables(listbanji.Text).Rows(i)(0)
                    ' The same trim-and-split count as mode "0", but here the late and
                    ' still-missing parts are filled independently of each other.
                    If s1 <> "" Then
                        s1 = Microsoft.VisualBasic.Left(s1, Len(s1) - 1)
                        mystr = Split(s1, "、")
                        newrow(1) = mystr.Length
                        newrow(2) = s1
                    Else
                        newrow(1) = 0
                        newrow(2) = ""
                    End If
                    If s2 <> "" Then
                        s2 = Microsoft.VisualBasic.Left(s2, Len(s2) - 1)
                        mystr = Split(s2, "、")
                        newrow(3) = mystr.Length
                        newrow(4) = s2
                    Else
                        newrow(3) = 0
                        newrow(4) = ""
                    End If
                    tabelnew.Rows.Add(newrow)
                Next
            ' Mode "3" needs both a class and a test, so it shares totalinzhishi with the
            ' test-change handler.
            Case "3"
                totalinzhishi()
        End Select
        ' Shown after every mode, so the count reflects the rows just built.
        Label3.Text = "共" & tabelnew.Rows.Count & "条记录"
    End Sub
    Private Sub listexamname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listexamname.SelectedIndexChanged
        ' The selected position maps back through examlist to a kaoshilist row, whose column 2 is
        ' a comma-separated list of zhishilist row indices; bzhishi must be set before either
        ' statistic runs, because both read it.
        bzhishi = Split(ds.Tables("kaoshilist").Rows(Val(examlist(listexamname.SelectedIndex)))(2), ",")
        Select Case aexam(aexam.Length - 1)
            Case "1"
                ' flag 1 makes totalinstudent replace the knowledge-point columns with those of
                ' the new test.
                flag = 1
                totalinstudent()
            Case "3"
                '按知识点统计
                totalinzhishi()
        End Select
        ' In mode "1" this overwrites the title set for mode "0", so the label always names the
        ' test now selected.
        Label1.Text = "当前测试名称：" & listexamname.Text
        Label3.Text = "共" & tabelnew.Rows.Count & "条记录"
    End Sub
    ''' <summary>
    ''' 导出
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdexport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdexport.Click
        ' Modes "0" and "2" save one file, either for the current class or with every class on its
        ' own sheet; modes "1" and "3" save one file for the current class and test, or one file
        ' per test in a chosen folder with one sheet per class.
        Select Case aexam(aexam.Length - 1)
            Case "0", "2"
                Dim outFileDialog As New System.Windows.Forms.SaveFileDialog
                outFileDialog.Filter = "EXCEL文件|*.xls"
                outFileDialog.FilterIndex = 0
                If Me.rdbcurrent.Checked Then
                    Select Case aexam(aexam.Length - 1)
                        Case "0"
                            outFileDialog.FileName = Me.listbanji.Text & "作业批改记录"
                        Case "2"
                            outFileDialog.FileName = Me.listbanji.Text & "学生作业交送记录"
                    End Select
                Else
                    Select Case aexam(aexam.Length - 1)
                        Case "0"
                            outFileDialog.FileName = "所有班级作业批改记录"
                        Case "2"
                            outFileDialog.FileName = "所有班级学生作业交送记录"
                    End Select
                End If
                Dim columnIndex As Integer
                Dim rowIndex As Integer
                If outFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    ' Excel runs hidden through COM interop and is asked to quit in the Finally
                    ' block below.
                    Dim excelApp As New Excel.ApplicationClass
                    excelApp.Visible = False '不显示Excel
                    Dim excelWB As Excel.Workbook = excelApp.Workbooks.Add '创建一个新的工作簿
                    Dim excelWS As Excel.Worksheet '创建工作表
                    If rdbcurrent.Checked Then
                        '写入当前班级
                        Try
                            excelWS = excelWB.Worksheets(1)
                            excelWS.Name = listbanji.Text
                            For columnIndex = 0 To Me.DataGridView1.ColumnCount - 1
                                ' Row 1 receives the grid's column names and data starts at row 2;
                                ' Excel rows and columns count from 1, hence the +1 and +2.
                                excelWS.Cells(1, columnIndex + 1) = Me.DataGridView1.Columns(columnIndex).Name
                            Next
                            For rowIndex = 0 To Me.DataGridView1.RowCount - 1
                                For columnIndex = 0 To Me.DataGridView1.ColumnCount - 1
                                    excelWS.Cells(2 + rowIndex, columnIndex + 1) = Me.DataGridView1.Rows(rowIndex).Cells(columnIndex).Value
                                Next
                            Next
                            ' After the loops columnIndex equals ColumnCount and rowIndex equals
                            ' RowCount, so with 3 columns and 5 rows AutoFit covers A1:C1 and
                            ' wrapping covers A1:C6.
                            excelWS.Range(excelWS.Cells(1, 1), excelWS.Cells(1, columnIndex)).Columns.AutoFit()
                            excelWS.Range(excelWS.Cells(1, 1), excelWS.Cells(1 + rowIndex, columnIndex)).WrapText = True
                            excelWB.SaveAs(outFileDialog.FileName)
                        Finally
                            ' Runs even if writing fails, so the hidden Excel is told to quit; the
                            ' success message after End Try shows only if no exception escaped.
                            excelApp.Application.Quit()
                            excelApp = Nothing
                            excelWB = Nothing
                            excelWS = Nothing
                            GC.Collect()
                        End Try
                        MsgBox("成功导出！", MsgBoxStyle.Information, "提示")
                    Else
                        '所有班级建立新工作簿
                        Dim pageint As Byte
                        ' The current class is remembered because the loop below moves the
                        ' selection through every class.
                        pageint = Me.listbanji.SelectedIndex
                        Try
                            For i = 0 To Me.listbanji.Items.Count - 1
                                ' The code takes the new workbook's first three sheets as already
                                ' present; from the fourth class on, a sheet is added after sheet
                                ' i so that sheet i+1 exists.
                                If i > 2 Then
                                    excelWB.Worksheets.Add(, excelWB.Worksheets(i))   '添加工作表
                                End If
                                excelWS = excelWB.Worksheets(i + 1)     '工作表编号
                                ' Setting the selection fires listbanji_SelectedIndexChanged,
                                ' which refills tabelnew and so the grid with this class's data
                                ' before it is copied; for the class already selected no event
                                ' fires, and the grid already shows it.
                                Me.listbanji.SelectedIndex = i
                                excelWS.Name = Me.listbanji.Items(i)
                                For columnIndex = 0 To Me.DataGridView1.ColumnCount - 1
                                    excelWS.Cells(1, columnIndex + 1) = Me.DataGridView1.Columns(columnIndex).Name
                                Next
                                For rowIndex = 0 To Me.DataGridView1.RowCount - 1
                                    For columnIndex = 0 To Me.DataGridView1.ColumnCount - 1
                                        excelWS.Cells(2 + rowIndex, columnIndex + 1) = Me.DataGridView1.Rows(rowIndex).Cells(columnIndex).Value
                                    Next
                                Next
                                excelWS.Range(excelWS.Cells(1, 1), excelWS.Cells(1, columnIndex)).Columns.AutoFit()
                                excelWS.Range(excelWS.Cells(1, 1), excelWS.Cells(1 + rowIndex, columnIndex)).WrapText = True
                            Next
                            ' Restoring the selection fires the handler again, so the grid returns
                            ' to the class the user had chosen.
                            Me.listbanji.SelectedIndex = pageint
                            excelWB.SaveAs(outFileDialog.FileName)
                        Finally
                            excelApp.Application.Quit()
                            excelApp = Nothing
                            excelWB = Nothing
                            excelWS = Nothing
                            GC.Collect()
                        End Try
                        MsgBox("成功导出！", MsgBoxStyle.Information, "提示")
                    End If
                End If
            Case "1", "3"
                If Me.rdbcurrent.Checked Then
                    Dim examname As String = Me.listexamname.Text
                    Dim outFileDialog As New System.Windows.Forms.SaveFileDialog
                    outFileDialog.Filter = "EXCEL文件|*.xls"
                    outFileDialog.FilterIndex = 0
                    ' The file name suggested to the user is the test now selected.
                    outFileDialog.FileName = examname
                    Dim columnIndex As Integer
                    Dim rowIndex As Integer
                    If outFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        Dim excelApp As New Excel.ApplicationClass
                        excelApp.Visible = False '不显示Excel
                        Dim excelWB As Excel.Workbook = excelApp.Workbooks.Add '创建一个新的工作簿
                        Dim excelWS As Excel.Worksheet = excelWB.Worksheets(1) '创建工作表
                        Try
                            ' The sheet is named after the class whose rows the grid is showing.
                            excelWS.Name = Me.listbanji.Text
                            '将数据表中的欄位标題写入EXCEL表
                            For columnIndex = 0 To Me.DataGridView1.ColumnCount - 1
                                excelWS.Cells(1, columnIndex + 1) = Me.DataGridView1.Columns(columnIndex).Name
                            Next
                            '循环写入数据
                            For rowIndex = 0 To Me.DataGridView1.RowCount - 1
                                For columnIndex = 0 To Me.DataGridView1.ColumnCount - 1
                                    excelWS.Cells(2 + rowIndex, columnIndex + 1) = Me.DataGridView1.Rows(rowIndex).Cells(columnIndex).Value
                                Next
                            Next
                            excelWS.Range(excelWS.Cells(1, 1), excelWS.Cells(1, columnIndex)).Columns.AutoFit()
                            excelWS.Range(excelWS.Cells(1, 1), excelWS.Cells(1 + rowIndex, columnIndex)).WrapText = True
                            excelWB.SaveAs(outFileDialog.FileName)
                        Finally
                            excelApp.Application.Quit()
                            excelApp = Nothing
                            excelWB = Nothing
                            excelWS = Nothing
                            GC.Collect()
                        End Try
                        MsgBox("成功导出！", MsgBoxStyle.Information, "提示")
                    End If
                Else
                    Dim folderBrowserDlg As New System.Windows.Forms.FolderBrowserDialog
                    Dim columnIndex As Integer
                    Dim rowIndex As Integer
                    If folderBrowserDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        '所有班级给每一次考试建立一个工作簿，所有班级在每一个工作簿中。
                        Dim excelApp As New Excel.ApplicationClass
                        excelApp.Visible = False '不显示Excel
                        Dim pageIint, pageIIint As Byte
                        ' Both selections are remembered because the loops below move through
                        ' every test and every class.
                        pageIint = Me.listbanji.SelectedIndex
                        pageIIint = Me.listexamname.SelectedIndex
                        '每次考试建立一个工作簿
                        Try
                            For j = 0 To Me.listexamname.Items.Count - 1
                                ' Changing the test fires listexamname_SelectedIndexChanged, which
                                ' recomputes bzhishi and the table for the class then selected;
                                ' the class loop below then refills it class by class.
                                Me.listexamname.SelectedIndex = j
                                ' A fresh workbook per test, filled with the same sheet rule as
                                ' the per-class export above.
                                Dim excelWB As Excel.Workbook = excelApp.Workbooks.Add '创建一个新的工作簿
                                Dim excelWS As Excel.Worksheet '创建工作表
                                '所有班级在同一工作簿中
                                For i = 0 To Me.listbanji.Items.Count - 1
                                    If i > 2 Then
                                        excelWB.Worksheets.Add(, excelWB.Worksheets(i))   '添加工作表
                                    End If
                                    excelWS = excelWB.Worksheets(i + 1)     '工作表编号
                                    Me.listbanji.SelectedIndex = i
                                    excelWS.Name = Me.listbanji.Items(i)
                                    '将数据表中的欄位標題写入EXCEL表
                                    For columnIndex = 0 To Me.DataGridView1.ColumnCount - 1
                                        excelWS.Cells(1, columnIndex + 1) = Me.DataGridView1.Columns(columnIndex).Name
                                    Next
                                    '循环写入数据
                                    For rowIndex = 0 To Me.DataGridView1.RowCount - 1
                                        For columnIndex = 0 To Me.DataGridView1.ColumnCount - 1
                                            excelWS.Cells(2 + rowIndex, columnIndex + 1) = Me.DataGridView1.Rows(rowIndex).Cells(columnIndex).Value
                                        Next
                                    Next
                                    excelWS.Range(excelWS.Cells(1, 1), excelWS.Cells(1, columnIndex)).Columns.AutoFit()
                                    excelWS.Range(excelWS.Cells(1, 1), excelWS.Cells(1 + rowIndex, columnIndex)).WrapText = True
                                Next
                                ' Each workbook is saved as the folder path plus the test name and
                                ' ".xls", while the one Excel instance stays open for the next
                                ' test.
                                excelWB.SaveAs(folderBrowserDlg.SelectedPath + "\" & Me.listexamname.Items(j) & ".xls")
                            Next
                            Me.listbanji.SelectedIndex = pageIint
                            Me.listexamname.SelectedIndex = pageIIint
                        Finally
                            ' Only the application is released here, since each workbook and sheet
                            ' was declared inside the loop.
                            excelApp.Application.Quit()
                            excelApp = Nothing
                            GC.Collect()
                        End Try
                        MsgBox("成功导出！", MsgBoxStyle.Information, "提示")
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' 装入班级信息
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub banjiload()
        ' Starts empty, so a subject without classes gives an empty class list.
        Dim strtables() As String = {}
        ' Reads the same class table names as Load, this time through a reader on the shared
        ' command; the reader is closed before the list is built.
        cmd.CommandText = "select 表名 from list where 分科标志=" & bytefenke
        Dim reader As OleDb.OleDbDataReader = cmd.ExecuteReader()
        Dim i As Integer = 0
        While (reader.Read())
            ' The array grows by one slot for each row read, so it stays empty when the subject
            ' has no classes.
            ReDim Preserve strtables(i)
            strtables(i) = reader(0)
            i += 1
        End While
        reader.Close()
        Dim m As Integer
        Dim temp As String
        ' Bubble sort by the number inside each name: Mid takes characters from the 4th on and
        ' leaves off the last two, so a 7-character name such as "abc12xy" sorts by 12; Val gives
        ' 0 when that part is not numeric.
        For i = 1 To strtables.Length - 1
            For m = 0 To strtables.Length - 1 - i
                If Val(Mid(strtables(m), 4, Len(strtables(m)) - 5)) > Val(Mid(strtables(m + 1), 4, Len(strtables(m + 1)) - 5)) Then
                    temp = strtables(m)
                    strtables(m) = strtables(m + 1)
                    strtables(m + 1) = temp
                End If
            Next
        Next
        For i = 0 To strtables.Length - 1
            Me.listbanji.Items.Add(strtables(i))
        Next

        ' Selecting the first class fires listbanji_SelectedIndexChanged and fills the grid; with
        ' no classes, nothing is selected and the grid stays empty.
        If listbanji.Items.Count <> 0 Then
            listbanji.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' 2、知识点学生错误统计。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub totalinstudent()
        ' Both a class and a test must be selected; during Load this returns early until banjiload
        ' selects a class.
        If listbanji.SelectedIndex = -1 Or listexamname.SelectedIndex = -1 Then Exit Sub
        ' flag 1 (new test) rebuilds the knowledge-point columns; flag 0 (new class) keeps them
        ' and only clears rows. Either way, the first call builds all columns.
        If flag = 1 Then
            '添加列名
            If Me.tabelnew.Columns.Count <> 0 Then
                Me.tabelnew.Clear()
                ' The loop bound is read once, so RemoveAt(2) runs Count-2 times: with 5 columns
                ' it removes three, leaving the name and error-count columns before the new test's
                ' knowledge points are added.
                For i = 2 To tabelnew.Columns.Count - 1
                    tabelnew.Columns.RemoveAt(2)                '清除专业列
                Next
                For i = 0 To bzhishi.Length - 1
                    ' Column titles are the zhishilist names at the indices in bzhishi, so result
                    ' column 2+m stands for bzhishi(m).
                    Dim column1 As New DataColumn(Me.ds.Tables("zhishilist").Rows(Val(bzhishi(i)))(0), Type.GetType("System.String"))
                    Me.tabelnew.Columns.Add(column1)
                Next
            Else
                Dim column1 As New DataColumn("学生姓名", Type.GetType("System.String"))
                Me.tabelnew.Columns.Add(column1)

                Dim column2 As New DataColumn("错误个数", Type.GetType("System.Byte"))
                Me.tabelnew.Columns.Add(column2)
                For i = 0 To bzhishi.Length - 1
                    Dim column3 As New DataColumn(Me.ds.Tables("zhishilist").Rows(Val(bzhishi(i)))(0), Type.GetType("System.String"))
                    Me.tabelnew.Columns.Add(column3)
                Next
            End If
        Else
            If Me.tabelnew.Columns.Count <> 0 Then
                Me.tabelnew.Clear()
            Else
                Dim column1 As New DataColumn("学生姓名", Type.GetType("System.String"))
                Me.tabelnew.Columns.Add(column1)
                Dim column2 As New DataColumn("错误个数", Type.GetType("System.Byte"))
                Me.tabelnew.Columns.Add(column2)
                For i = 0 To bzhishi.Length - 1
                    Dim column3 As New DataColumn(Me.ds.Tables("zhishilist").Rows(Val(bzhishi(i)))(0), Type.GetType("System.String"))
                    Me.tabelnew.Columns.Add(column3)
                Next
            End If
        End If
        ' Binding again makes the grid show columns added or removed above, as Mono's DataGridView
        ' does not follow column changes of a bound table.
        Me.DataGridView1.DataSource = Nothing : Me.DataGridView1.DataSource = Me.tabelnew
        Dim mystr() As String
        Dim mystr2() As String
        Dim newrow As DataRow
        ' Column 15 of a student row holds one comma-separated entry per kaoshilist row; for the
        ' selected test, the entry "无" leaves the student out, and otherwise it is a ';'-separated
        ' list of zhishilist indices.
        For i = 0 To ds.Tables(listbanji.Text).Rows.Count - 1
            mystr = Split(ds.Tables(listbanji.Text).Rows(i)(15), ",")
            If mystr(Val(Me.examlist(listexamname.SelectedIndex))) <> "无" Then
                newrow = tabelnew.NewRow
                newrow(0) = Me.ds.Tables(Me.listbanji.Text).Rows(i)(0)
                ' For example, an entry "2;5" gives an error count of 2, and with bzhishi =
                ' {"2","3","5"} the three knowledge-point columns get "×", "", "×".
                mystr2 = Split(mystr(Val(Me.examlist(listexamname.SelectedIndex))), ";")
                newrow(1) = mystr2.Length
                Dim m, n As Integer
                For m = 0 To bzhishi.Length - 1
                    ' Indices are compared as strings, so they must be written the same way in
                    ' column 15 and in kaoshilist column 2.
                    For n = 0 To mystr2.Length - 1
                        If mystr2(n) = bzhishi(m) Then Exit For
                    Next
                    ' n reaches mystr2.Length only when the inner loop ran to the end without
                    ' finding bzhishi(m).
                    If n <> mystr2.Length Then
                        newrow(2 + m) = "×"
                    Else
                        newrow(2 + m) = ""
                    End If
                Next
                Me.tabelnew.Rows.Add(newrow)
            End If
        Next
    End Sub
    ''' <summary>
    ''' 3、知识点统计。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub totalinzhishi()
        ' Same guard as totalinstudent; during Load this returns early until a class is selected.
        If listbanji.SelectedIndex = -1 Or listexamname.SelectedIndex = -1 Then Exit Sub
        Dim s As String = ""
        Dim mystr() As String
        Dim newrow As DataRow
        Dim mystr2() As String
        ' The three columns were made once in Load, so only the rows are replaced here.
        Me.tabelnew.Clear()
        ' One result row per knowledge point of the selected test; for each point, every student
        ' whose entry for that test lists its index is added to s.
        For m = 0 To bzhishi.Length - 1
            newrow = tabelnew.NewRow
            newrow(0) = Me.ds.Tables("zhishilist").Rows(Val(bzhishi(m)))(0)
            For i = 0 To ds.Tables(listbanji.Text).Rows.Count - 1
                mystr = Split(ds.Tables(listbanji.Text).Rows(i)(15), ",")
                If mystr(Val(Me.examlist(listexamname.SelectedIndex))) <> "无" Then
                    mystr2 = Split(mystr(Val(Me.examlist(listexamname.SelectedIndex))), ";")
                    Dim n As Integer
                    For n = 0 To mystr2.Length - 1
                        If mystr2(n) = bzhishi(m) Then
                            s = s & Me.ds.Tables(Me.listbanji.Text).Rows(i)(0) & "、"
                            ' Leaving at the first match lists a student once, even if the index
                            ' appears twice in the entry.
                            Exit For
                        End If
                    Next
                End If
            Next
            ' Same trim-and-split count as before: "A、B、" gives "A、B" and a count of 2.
            If s <> "" Then
                s = Microsoft.VisualBasic.Left(s, Len(s) - 1)
                Dim strs() As String = Split(s, "、")
                newrow(1) = strs.Length
                newrow(2) = s
            Else
                newrow(1) = 0
                newrow(2) = ""
            End If
            Me.tabelnew.Rows.Add(newrow)
            ' s is reset so names do not carry over into the next knowledge point's row.
            s = ""
        Next
    End Sub
End Class
