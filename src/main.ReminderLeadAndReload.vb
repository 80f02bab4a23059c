Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps the selected index to tixingtiqian, e.g. index 3 gives 20; an index outside 0 to 4,
    ''' such as -1 with nothing selected, leaves it unchanged.
    ''' </summary>
    Private Sub tiqianfuzhi()
        Select Case comtixingtiqian.SelectedIndex
            Case 0
                tixingtiqian = 5
            Case 1
                tixingtiqian = 10
            Case 2
                tixingtiqian = 15
            Case 3
                tixingtiqian = 20
            Case 4
                tixingtiqian = 30
        End Select
    End Sub
    Public Sub reloadkebiao()
        ' Clearing first makes Fill replace the rows instead of appending to them.
        ds.Tables("kebiao").Clear()
        cmd.CommandText = "select * from kebiao order by 排序"
        da.SelectCommand = cmd
        da.Fill(ds, "kebiao")
    End Sub
    Public Sub reloadlist()
        ds.Tables("list").Clear()
        ' Only rows whose 分科标志 equals bytefenke are loaded.
        cmd.CommandText = "select * from list where 分科标志=" & bytefenke
        da.SelectCommand = cmd
        da.Fill(ds, "list")
    End Sub

    Private Sub comtixingtiqian_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comtixingtiqian.SelectedIndexChanged
        ' While chktixing is unchecked, nothing changes or is saved.
        If chktixing.Checked Then
            Call tiqianfuzhi()
            ' Saves the index, e.g. 3, rather than the derived value 20.
            cmd.CommandText = "update shezhi set 值='" & comtixingtiqian.SelectedIndex & "'" & " where 项目='提前时间'"
            cmd.ExecuteNonQuery()

        End If
    End Sub
End Class
