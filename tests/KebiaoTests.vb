''' <summary>
''' Drives the timetable window opened from the main window's menu. Rows are filled through the grid
''' and saved with the save button while Duihua answers the message box. The result is checked both
''' in the kebiao and shezhi tables and in the main window's today list and week labels. Dakai sets
''' twice before main is created, and Dispose resets it to 0 after each test, so the shared flag
''' does not leak into other test classes.
''' </summary>
Public Class KebiaoTests
    Implements IDisposable
    ''' <summary>今天在第几列：3..9 为星期一至星期日（分单双周时 10..16 为双周）。</summary>
    Private Shared ReadOnly jintian As Integer = 3 + (Now.DayOfWeek + 6) Mod 7

    Private Function Dakai() As frmkebiao
        XinKu()
        '不启动 Timer1，今日课表只由保存时的 kebiaofresh(0) 填，与测试时刻无关
        twice = 1
        frmmain = New main
        frmmain.Show()
        frmmain.课表设置ToolStripMenuItem.PerformClick()
        Return Application.OpenForms.OfType(Of frmkebiao).Single
    End Function

    Private Sub Jie(ByVal f As frmkebiao, ByVal i As Integer, ByVal kaishi As String, ByVal jieshu As String, ByVal lie As Integer, ByVal ke As String)
        ' Each call adds one row first, so rows must be filled in order starting at 0.
        f.cmdtianjia.PerformClick()
        f.dgvkebiao.Rows(i).Cells(0).Value = kaishi
        f.dgvkebiao.Rows(i).Cells(1).Value = jieshu
        f.dgvkebiao.Rows(i).Cells(2).Value = "第" & i + 1 & "节"
        f.dgvkebiao.Rows(i).Cells(lie).Value = ke
    End Sub

    ''' <summary>存下的三节课（第二节今天没课）就是主窗口今日课表所列；开学时间改了第几周跟着变；关窗后菜单恢复。</summary>
    <Fact>
    Public Sub 保存的课表就是主窗口当天所列()
        Dim f = Dakai()
        Assert.False(frmmain.课表设置ToolStripMenuItem.Enabled)
        Jie(f, 0, "08:00", "08:45", jintian, "语文七1")
        ' Puts the second lesson in another day's column (4 when today is Monday, 3 otherwise),
        ' leaving today's cell empty.
        Jie(f, 1, "08:55", "09:40", If(jintian = 3, 4, 3), "语文七2")
        Jie(f, 2, "10:00", "10:45", jintian, "语文七3")
        f.dtpkaixue.Value = Today.AddDays(-14)
        Using d As New Duihua()
            f.cmdbaocun.PerformClick()
            Assert.Single(d.Xiaoxi)
        End Using
        Assert.Equal(3L, Cha("select count(*) from kebiao"))
        ' The empty cell is stored as the dash placeholder string in today's column.
        Assert.Equal("――――", Cha("select " & {"星期一", "星期二", "星期三", "星期四", "星期五", "星期六", "星期日"}(jintian - 3) & " from kebiao where 排序=1"))
        Dim lie = frmmain.listkebiao.Items.Cast(Of String).ToList
        Assert.Equal(2, lie.Count)
        Assert.StartsWith("08:00―08:45  第1节", lie(0))
        Assert.EndsWith("语文七1", lie(0))
        Assert.EndsWith("语文七3", lie(1))
        ' A start 14 days back is the same weekday two weeks earlier, so counting from that week's
        ' Monday gives week 3, an odd week.
        Assert.Equal("3", frmmain.lbldijizhou.Text)
        Assert.Equal("单周", frmmain.lbldanshuang.Text)
        Assert.Equal(Format(Today.AddDays(-14), "yyyy-MM-dd"), Cha("select 值 from shezhi where 项目='开学时间'"))
        f.Close()
        Assert.True(frmmain.课表设置ToolStripMenuItem.Enabled)
        frmmain.Dispose()
    End Sub

    ''' <summary>分单双周时，双周读双周那一列。</summary>
    <Fact>
    Public Sub 分单双周时双周列出双周的课()
        Dim f = Dakai()
        Jie(f, 0, "08:00", "08:45", jintian, "单周的课")
        ' Column jintian + 7 is the same weekday in the double-week columns 10..16.
        f.dgvkebiao.Rows(0).Cells(jintian + 7).Value = "双周的课"
        f.chkdanshuang.Checked = True
        ' A start seven days back makes this week 2, a double week.
        f.dtpkaixue.Value = Today.AddDays(-7)
        Using d As New Duihua()
            f.cmdbaocun.PerformClick()
        End Using
        Assert.Equal("是", Cha("select 值 from shezhi where 项目='分单双周'"))
        Assert.Equal("双周", frmmain.lbldanshuang.Text)
        Assert.EndsWith("双周的课", frmmain.listkebiao.Items.Cast(Of String).Single)
        f.Close()
        frmmain.Dispose()
    End Sub

    ''' <summary>时间写得读不出时不保存，库里的课表不动。</summary>
    <Fact>
    Public Sub 时间写错时不保存()
        Dim f = Dakai()
        Jie(f, 0, "8点", "08:45", jintian, "语文七1")
        Using d As New Duihua()
            f.cmdbaocun.PerformClick()
            Assert.Single(d.Xiaoxi)
        End Using
        Assert.Equal(0L, Cha("select count(*) from kebiao"))
        Assert.Empty(frmmain.listkebiao.Items)
        f.Close()
        frmmain.Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        twice = 0
    End Sub
End Class
