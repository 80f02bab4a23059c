''' <summary>
''' Shows the knowledge point rows for subject flag bytefenke, ordered by 大写, in a grid and exports
''' them to an Excel workbook. The load handler fills ds through cmd and da on the connection con,
''' hides columns 2 to 4, and disables export when jy() returns 0. The export handler writes the
''' grid's column names and cell values through Excel automation and saves the workbook to the
''' chosen path.
''' </summary>
Public Class Form1_1
    Dim cmd As New OleDb.OleDbCommand
    Dim da As New OleDb.OleDbDataAdapter
    Dim ds As New DataSet

    Private Sub Form1_1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmd.Connection = con
        cmd.CommandType = CommandType.Text
        cmd.CommandText = "select * from zhishilist where 分科标志=" & bytefenke & " order by 大写"
        da.SelectCommand = cmd
        da.Fill(ds, "zhishilist")
        datagridview1.DataSource = ds.Tables("zhishilist")

        ' Hiding only affects the grid; export selects its columns by count.
        datagridview1.Columns(2).Visible = False
        datagridview1.Columns(3).Visible = False
        datagridview1.Columns(4).Visible = False
        If jy() = 0 Then
            cmdexport.Enabled = False
        End If
    End Sub

    Private Sub cmdexport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdexport.Click
        Dim save As New SaveFileDialog
        save.Filter = "EXCEL文件|*.xls"
        save.FilterIndex = 0
        save.FileName = ("知识点错误总计")
        If save.ShowDialog = DialogResult.OK Then
            Dim oexcel As New Excel.Application
            Dim obook As Excel.Workbook
            Dim osheet As Excel.Worksheet
            oexcel.Visible = False
            Try
                obook = oexcel.Workbooks.Add
                osheet = DirectCast(obook.Worksheets(1), Excel.Worksheet)
                osheet.Name = "知识点错误总计"
                Dim i As Integer '行
                Dim j As Integer '列
                ' Only columns 0 to ColumnCount - 4 are written, so the last three are left out;
                ' with 5 columns, the names of columns 0 and 1 go to row 1, Excel columns 1 and 2.
                For j = 0 To datagridview1.ColumnCount - 4 '列标题
                    osheet.Cells(1, j + 1) = datagridview1.Columns(j).Name
                Next
                ' Grid row i goes to sheet row i + 2, below the header.
                For i = 0 To datagridview1.RowCount - 1 '行
                    For j = 0 To datagridview1.ColumnCount - 4
                        osheet.Cells(2 + i, j + 1) = datagridview1.Rows(i).Cells(j).Value
                    Next
                Next
                ' After the loops j equals ColumnCount - 3 and i equals RowCount, so the ranges
                ' end at the last written column and, through 1 + i, at the last data row; 5
                ' columns and 4 rows give A1:B5 for wrapping.
                osheet.Range(osheet.Cells(1, 1), osheet.Cells(1, j)).Columns.AutoFit()
                osheet.Range(osheet.Cells(1, 1), osheet.Cells(1 + i, j)).WrapText = True
                obook.SaveAs(save.FileName)
            Finally
                ' Quit, clearing the references and GC.Collect let the Excel process exit, also when
                ' writing or saving fails.
                oexcel.Application.Quit()
                oexcel = Nothing
                obook = Nothing
                osheet = Nothing
                GC.Collect()
            End Try
            ' Reached only when saving succeeded; an exception passes through Finally and skips
            ' this message.
            MsgBox("成功导出！", MsgBoxStyle.Information, "提示")
        End If
    End Sub
End Class
