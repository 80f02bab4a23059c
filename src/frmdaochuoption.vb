' Exports students from the table named by banjidaochu to an Excel workbook through Excel
' automation. Load attaches the form's shared command and adapter to the connection con. The
' export button asks for a file path, builds a SELECT from two option groups (rows whose 在校 is
' '是', '否' or any; name only or more columns), fills the shared DataSet and passes the table to
' daochu. daochu writes and saves the sheet. Both buttons then set cmd, da and ds to Nothing and
' close the form.
Imports System.Data.OleDb


Public Class frmdaochuoption
    ''' <summary>
    ''' Shared by Load and the export handler. Load must run first so that da.SelectCommand is this
    ''' command.
    ''' </summary>
    Dim cmd As New OleDbCommand
    Dim da As New OleDbDataAdapter
    Dim ds As New DataSet
#Region "窗体初始化"
    Private Sub frmdaochuoption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmd.Connection = con
        cmd.CommandType = CommandType.Text
        da.SelectCommand = cmd
        Label1.Text = "导出的班级为《" & banjidaochu & "》！"
    End Sub
#End Region
#Region "导出"
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        da = Nothing
        cmd = Nothing
        ds = Nothing
        GC.Collect()
        Me.Close()
    End Sub

    Private Sub cmddaochu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddaochu.Click
        Dim f As New SaveFileDialog
        f.Filter = "EXCEL文件|*.xls"
        f.FilterIndex = 0
        f.FileName = "学生名单导出"
        ' On Cancel nothing is queried or written, and the form stays open.
        If f.ShowDialog() = DialogResult.OK Then
            'OK
            If optzaixiao.Checked = True Then
                If optmingdan.Checked = True Then
                    '在校－仅名单
                    cmd.CommandText = "select 姓名 from " & banjidaochu & " where 在校='是'"
                    ' Fill puts the rows into a DataSet table named banjidaochu, which is the
                    ' table handed to daochu.
                    da.Fill(ds, banjidaochu)
                    daochu(ds.Tables(banjidaochu), banjidaochu & "在校名单", f.FileName)
                Else
                    '在校－全部
                    cmd.CommandText = "select 姓名,随机抽查,作业历史未完成次数,试卷历史有问题次数,备注 from " & banjidaochu & " where 在校='是'"
                    da.Fill(ds, banjidaochu)
                    daochu(ds.Tables(banjidaochu), banjidaochu & "在校名单", f.FileName)
                End If

            ElseIf optlixiao.Checked = True Then
                If optmingdan.Checked = True Then
                    '离校－仅名单
                    cmd.CommandText = "select 姓名 from " & banjidaochu & " where 在校='否'"
                    da.Fill(ds, banjidaochu)
                    daochu(ds.Tables(banjidaochu), banjidaochu & "离校名单", f.FileName)
                Else
                    '离校－全部
                    cmd.CommandText = "select 姓名,随机抽查,作业历史未完成次数,试卷历史有问题次数,备注 from " & banjidaochu & " where 在校='否'"
                    da.Fill(ds, banjidaochu)
                    daochu(ds.Tables(banjidaochu), banjidaochu & "离校名单", f.FileName)
                End If
            Else
                If optmingdan.Checked = True Then
                    '全部－仅名单
                    cmd.CommandText = "select 姓名,在校 from " & banjidaochu
                    da.Fill(ds, banjidaochu)
                    daochu(ds.Tables(banjidaochu), banjidaochu & "全部名单", f.FileName)
                Else
                    '全部－全部
                    cmd.CommandText = "select 姓名,在校,随机抽查,作业历史未完成次数,试卷历史有问题次数,备注 from " & banjidaochu
                    da.Fill(ds, banjidaochu)
                    daochu(ds.Tables(banjidaochu), banjidaochu & "全部名单", f.FileName)
                End If
            End If
            ' Each export branch ends here. The form closes after one export, so the Nothing
            ' references are not used again.
            da = Nothing
            cmd = Nothing
            ds = Nothing
            GC.Collect()
            Me.Close()
        Else
            Exit Sub
        End If
    End Sub
    '括号内为参数(datatable,表名,保存名)
    Private Sub daochu(ByVal tbl As DataTable, ByVal name As String, ByVal savename As String)
        Dim m_XlApp As New Excel.Application
        m_XlApp.Visible = False
        Dim m_XlMyBook As Excel.Workbook
        m_XlMyBook = m_XlApp.Workbooks.Add
        Dim m_XlWs As Excel.Worksheet
        m_XlWs = CType(m_XlMyBook.Worksheets(1), Excel.Worksheet)
        ' Excel is quit and its references dropped in Finally, so its process ends also when
        ' writing or saving fails.
        Try
            With m_XlWs
                ' The sheet is named from the argument, for example banjidaochu & "全部名单".
                .Name = name
                ' Excel cells are 1-based, so DataTable column i goes to sheet column i+1. Row 1
                ' holds the column names.
                For i = 0 To tbl.Columns.Count - 1
                    .Cells(1, i + 1) = tbl.Columns(i).ColumnName
                Next
                For i = 0 To tbl.Rows.Count - 1
                    For j As Integer = 0 To tbl.Columns.Count - 1
                        ' Data is shifted down one row below the headers, so DataTable row 0,
                        ' column 0 lands in cell (2,1).
                        .Cells(i + 2, j + 1) = tbl.Rows(i)(j)
                    Next
                Next
            End With
            m_XlMyBook.SaveAs(savename)
        Finally
            m_XlApp.Application.Quit()
            m_XlApp = Nothing
            m_XlMyBook = Nothing
            m_XlWs = Nothing
            GC.Collect()
        End Try
        ' Reached only when writing and saving succeed. If an exception occurs, Finally still
        ' quits Excel, and the exception then passes to the click handler.
        MsgBox("成功导出！", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "提示")
    End Sub
#End Region
End Class
