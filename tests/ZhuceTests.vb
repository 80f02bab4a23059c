Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Tests the lock that the main window applies when the program is unregistered. The theory fills
''' one list to one row below its limit, checks the window after `jianyansub`, then adds the last
''' row and checks again. The fact starts with the exam list already at its limit and opens the
''' registration dialog. It then submits three codes that should be rejected, checking the stored
''' code, the lock and the menu item after each one.
''' </summary>
Public Class ZhuceTests
    ''' <summary>未注册时，清单数到限制（作业12、测试6、知识点25、考试6）主窗口即锁定，差一个不锁。</summary>
    <Theory>
    <InlineData("insert into zuoyelist values('作业{0}',{0},'',1)", 12)>
    <InlineData("insert into kaoshilist values('测试{0}',{0},'无',1,'')", 6)>
    <InlineData("insert into zhishilist values('知识点{0}',0,'ZSD',{0},1)", 25)>
    <InlineData("insert into kaoshiname values('考试{0}',{0},1,'',{0},'','无','无','无')", 6)>
    Public Sub 未注册时清单到限制就锁定(ByVal sql As String, ByVal xianzhi As Integer)
        XinKu()
        frmmain = New main
        frmmain.Show()
        ' Inserts `xianzhi`-1 rows, so the list stays just under its limit; for `zuoyelist` that
        ' is 11 rows.
        For k = 1 To xianzhi - 1
            Zhixing(String.Format(sql, k))
        Next
        ' The lock is checked only by calling this explicitly, so inserted rows have no effect
        ' until it runs.
        frmmain.jianyansub()
        Assert.True(frmmain.功能ToolStripMenuItem.Enabled)
        Assert.False(frmmain.lblzhucetixing.Visible)
        ' This row makes the count equal to `xianzhi`, which is enough to lock the window.
        Zhixing(String.Format(sql, xianzhi))
        frmmain.jianyansub()
        Assert.False(frmmain.功能ToolStripMenuItem.Enabled)
        Assert.False(frmmain.数据管理ToolStripMenuItem.Enabled)
        Assert.True(frmmain.lblzhucetixing.Visible)
        frmmain.Dispose()
    End Sub

    ''' <summary>关于及注册：空码、非 Base64 的码、只由本机标识算出的码都不通过，锁定照旧；关窗后菜单恢复。</summary>
    <Fact>
    Public Sub 注册码不对或为空都不通过()
        XinKu()
        ' Six exams reach the `kaoshiname` limit before `main` is created, so the window opens
        ' locked.
        For k = 1 To 6
            Zhixing("insert into kaoshiname values('考试" & k & "'," & k & ",1,'',1,'','无','无','无')")
        Next
        frmmain = New main
        frmmain.Show()
        frmmain.关于及注册ToolStripMenuItem.PerformClick()
        Assert.False(frmmain.关于及注册ToolStripMenuItem.Enabled)
        ' The menu item stays disabled while exactly one registration dialog is open.
        Dim f = Application.OpenForms.OfType(Of frmzhuce).Single
        Assert.Equal("未注册", f.lblzhuangtai.Text)
        ' A Base64 code derived from the machine identity alone is still expected to fail.
        Dim hash = Convert.ToBase64String(SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes(jiqima())))
        For Each ma In {"", "abc", hash}
            f.txtzhucema.Text = ma
            Using d As New Duihua()
                f.cmdzhuce.PerformClick()
                ' Each attempt must produce exactly one message, captured by `Duihua`.
                Assert.Single(d.Xiaoxi)
            End Using
            ' The entered code is stored even though it is rejected.
            Assert.Equal(ma, Cha("select 注册码 from zhuce"))
            Assert.False(frmmain.功能ToolStripMenuItem.Enabled)
            Assert.Equal("未注册", f.lblzhuangtai.Text)
        Next
        f.Close()
        Assert.True(frmmain.关于及注册ToolStripMenuItem.Enabled)
        frmmain.Dispose()
    End Sub
End Class
