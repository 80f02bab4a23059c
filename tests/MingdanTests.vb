' 班级信息（frmmingdan）和名单导出（frmdaochuoption）：在新库上开窗体，跑它们自己的事件处理，再读库和列表。
Imports System.IO

Public Class MingdanTests
    ''' <summary>像程序一样先开主窗口，再从菜单开班级信息。</summary>
    Private Function Kai() As frmmingdan
        ' XinKu runs before main is created, so the main window and the class form both open on
        ' the new database.
        XinKu()
        frmmain = New main : frmmain.Show()
        Dim f As New frmmingdan : f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Closes and disposes the class form, then disposes the global main window that Kai created;
    ''' every test here ends with it.
    ''' </summary>
    Private Sub Guan(ByVal f As Form)
        f.Close() : f.Dispose() : frmmain.Dispose()
    End Sub

    ''' <summary>调窗体的私有事件处理（按钮禁用时 PerformClick 不起作用）。</summary>
    Friend Shared Sub Dian(ByVal f As Form, ByVal name As String)
        Diaoyong(f, name, f, EventArgs.Empty)
    End Sub

    ''' <summary>用户做的名单文件：A 列一行一个姓名（Excel 代替品读的制表符文本）。</summary>
    Friend Shared Function Mingdan(ByVal ParamArray names() As String) As String
        ' A GUID in N format gives each call its own temporary file. The content is plain lines,
        ' one name each, despite the .xls extension.
        Dim p = Path.Combine(Path.GetTempPath, "mingdan_" & Guid.NewGuid.ToString("N") & ".xls")
        File.WriteAllLines(p, names)
        Return p
    End Function

    ''' <summary>导入初三（2）班：选年级、输班号、选文件。</summary>
    Private Sub Daoru(ByVal f As frmmingdan, ByVal ban As String, ByVal ParamArray names() As String)
        ' Index 4 of the grade box gives the 初三 prefix, so ban "2" makes the class name 初三（2）班
        ' that the later queries use.
        f.combnianji.SelectedIndex = 4
        f.txtbanji.Text = ban
        ' The Duihua built from the file path is active only during the click. Its Xiaoxi collects
        ' the messages the handler shows, and one of them must mention 成功导入.
        Using d As New Duihua(Mingdan(names))
            f.cmddaoru.PerformClick()
            Assert.Contains(d.Xiaoxi, Function(x) x.Contains("成功导入"))
        End Using
    End Sub

    Private Function Banji(ByVal f As frmmingdan) As String()
        Return f.listxuesheng.Items.Cast(Of Object).Select(Function(x) CStr(x)).ToArray
    End Function

    <Fact>
    Public Sub 从Excel导入班级_建表写名单和拼音首字母()
        Dim f = Kai()
        Daoru(f, "2", "张三", "李四", "王小明")
        Assert.Equal("初三（2）班", f.list1banji.Text)
        ' The expected order is not the file order, so this also checks how the list orders the
        ' names.
        Assert.Equal({"李四", "王小明", "张三"}, Banji(f))
        ' Exactly one list row names the new class. Its 分科标志 is 1, the subject that the duplicate
        ' test reports as 语文.
        Assert.Equal(1L, Cha("select count(*) from list where 表名='初三（2）班' and 分科标志=1"))
        Assert.Equal("WXM", Cha("select 大写 from [初三（2）班] where 姓名='王小明'"))
        Assert.Equal("是", Cha("select 在校 from [初三（2）班] where 姓名='张三'"))
        Guan(f)
    End Sub

    <Fact>
    Public Sub 导入已有的班级_提示所在分科且不建表()
        Dim f = Kai()
        Daoru(f, "2", "张三")
        f.combnianji.SelectedIndex = 4
        f.txtbanji.Text = "2"
        ' No file is given to this Duihua, and only one message is expected, so the duplicate
        ' check ends the click before anything else is shown.
        Using d As New Duihua()
            f.cmddaoru.PerformClick()
            Assert.Equal({"该班级已经存在！存在于分科：语文"}, d.Xiaoxi)
        End Using
        Assert.Equal(1L, Cha("select count(*) from list"))
        Assert.Equal(1L, Cha("select count(*) from [初三（2）班]"))
        Guan(f)
    End Sub

    <Fact>
    Public Sub 删除班级_删表和清单行_未选班级时提示()
        Dim f = Kai()
        Using d As New Duihua()
            f.delbanji.PerformClick()
            Assert.Equal({"请选择要删除的班级！"}, d.Xiaoxi)
        End Using
        Daoru(f, "2", "张三")
        ' After Daoru the new class is the current one, and !Yes answers the delete confirmation.
        Using d As New Duihua("!Yes")
            f.delbanji.PerformClick()
        End Using
        Assert.Equal(0L, Cha("select count(*) from list"))
        Assert.Equal(0L, Cha("select count(*) from sqlite_master where name='初三（2）班'"))
        Assert.Equal(0, f.list1banji.Items.Count)
        Guan(f)
    End Sub

    <Fact>
    Public Sub 关窗时平时问题记录随班级启用和禁用()
        Dim f = Kai()
        ' On the new database there is no class yet, and the menu item starts disabled.
        Assert.False(frmmain.平时问题记录ToolStripMenuItem.Enabled)
        Daoru(f, "2", "张三")
        f.Close()
        Assert.True(frmmain.平时问题记录ToolStripMenuItem.Enabled)
        f = New frmmingdan : f.Show()
        ' The reopened form lists a single class, so index 0 selects 初三（2）班 for deletion.
        f.list1banji.SelectedIndex = 0
        Using d As New Duihua("!Yes")
            f.delbanji.PerformClick()
        End Using
        f.Close()
        Assert.False(frmmain.平时问题记录ToolStripMenuItem.Enabled)
        Guan(f)
    End Sub

    <Fact>
    Public Sub 添加和改名学生_同名时提示()
        Dim f = Kai()
        Daoru(f, "2", "张三", "李四")
        f.txtshou.Text = "王琪"
        Using d As New Duihua("!Yes")
            ' !Yes answers the question the add asks. 张三, 李四 and 王琪 together give the count of 3
            ' in Label2.
            f.cmdadd.PerformClick()
        End Using
        Assert.Equal("WQ", Cha("select 大写 from [初三（2）班] where 姓名='王琪'"))
        Assert.EndsWith("入校。", CStr(Cha("select 备注 from [初三（2）班] where 姓名='王琪'")))
        Assert.Equal("共3人", f.Label2.Text)
        f.txtshou.Text = "张三"
        Using d As New Duihua("!Yes")
            f.cmdadd.PerformClick()
            ' Last is checked because the same Duihua also answers the add's confirmation.
            Assert.Equal("已存在同名学生，为了防止出错，请改名！", d.Xiaoxi.Last)
        End Using
        Assert.Equal(1L, Cha("select count(*) from [初三（2）班] where 姓名='张三'"))
        ' Alter works on the selected student, so 王琪 is selected before the new name is typed.
        f.listxuesheng.SelectedItem = "王琪"
        f.txtshou.Text = "朱镕基"
        f.cmdalter.PerformClick()
        Assert.Equal("ZJ", Cha("select 大写 from [初三（2）班] where 姓名='朱镕基'"))
        Assert.Equal(0L, Cha("select count(*) from [初三（2）班] where 姓名='王琪'"))
        Assert.Equal("朱镕基", f.listxuesheng.Text)
        f.txtshou.Text = "张三"
        ' Renaming onto an existing name stops with that one message and asks nothing, so no
        ' answer is queued.
        Using d As New Duihua()
            f.cmdalter.PerformClick()
            Assert.Equal({"已存在同名学生，为了防止出错，请改名！"}, d.Xiaoxi)
        End Using
        Assert.Equal(1L, Cha("select count(*) from [初三（2）班] where 姓名='张三'"))
        Guan(f)
    End Sub

    <Fact>
    Public Sub 添加学生_姓名前后的空格去掉_离校记到该生()
        Dim f = Kai()
        Daoru(f, "2", "张三")
        ' Spaces are typed on both sides. The list and the later 在校 query both see the trimmed 王琪,
        ' so cmddel acts on the new student.
        f.txtshou.Text = " 王琪 "
        Using d As New Duihua("!Yes")
            f.cmdadd.PerformClick()
        End Using
        Assert.Equal("王琪", f.listxuesheng.Text)
        f.cmddel.PerformClick()
        Assert.Equal("否", Cha("select 在校 from [初三（2）班] where 姓名='王琪'"))
        Guan(f)
    End Sub

    <Fact>
    Public Sub 离校再入校_状态和备注都记下()
        Dim f = Kai()
        Daoru(f, "2", "张三")
        ' cmddel is a toggle whose caption names the next action: 离校 while 在校 is 是, and 入校 after
        ' leaving.
        Assert.Equal("离校", f.cmddel.Text)
        f.cmddel.PerformClick()
        Assert.Equal("否", Cha("select 在校 from [初三（2）班]"))
        Assert.Equal("入校", f.cmddel.Text)
        f.cmddel.PerformClick()
        Assert.Equal("是", Cha("select 在校 from [初三（2）班]"))
        Dim d = FormatDateTime(Date.Now, DateFormat.ShortDate)
        ' Each toggle adds a line made of the short date, two spaces and 离校。 or 入校。. The lines are
        ' joined by vbCrLf, with today's date on both.
        Assert.Equal(d & "  离校。" & vbCrLf & d & "  入校。", Cha("select 备注 from [初三（2）班]"))
        Guan(f)
    End Sub

    <Fact>
    Public Sub 按拼音首字母查找学生()
        Dim f = Kai()
        Daoru(f, "2", "张三", "李四", "王小明", "王五")
        ' Typed text is matched against the start of the initials regardless of case. wx picks WXM
        ' rather than WW for 王五, and z picks ZS.
        f.txtshou.Text = "wx"
        Assert.Equal("王小明", f.listxuesheng.Text)
        f.txtshou.Text = "z"
        Assert.Equal("张三", f.listxuesheng.Text)
        Guan(f)
    End Sub

    <Fact>
    Public Sub 显示方式记在isviewall()
        ' isviewall is shared state. Set before the form opens, it chooses the display box index,
        ' and a new selection is written back to it.
        isviewall = 1
        Dim f = Kai()
        Assert.Equal(1, f.comxianshi.SelectedIndex)
        f.comxianshi.SelectedIndex = 2
        Assert.Equal(2, isviewall)
        Guan(f)
    End Sub

    <Fact>
    Public Sub 重新记录_清本分科清单和学生记录()
        Dim f = Kai()
        Daoru(f, "2", "张三")
        ' The two exam rows differ only in their fourth value, 1 and 2; after clearing, exactly
        ' one of them is left.
        Zhixing("insert into kaoshilist values('测一',0,'无',1,'');insert into kaoshilist values('测二',0,'无',2,'')")
        Zhixing("insert into zuoyelist values('作一',0,'',1);update [初三（2）班] set 作业历史未完成='否是',作业历史未完成次数=3,备注='迟到'")
        ' Two questions are answered: !Yes confirms the clearing and !No keeps 备注. As a result 迟到
        ' survives while the homework history and count are reset.
        Using d As New Duihua("!Yes", "!No")
            f.cmd1qingkong.PerformClick()
            Assert.Equal("操作成功！", d.Xiaoxi.Last)
        End Using
        Assert.Equal(1L, Cha("select count(*) from kaoshilist"))
        Assert.Equal(0L, Cha("select count(*) from zuoyelist"))
        Assert.Equal(shis(50), Cha("select 作业历史未完成 from [初三（2）班]"))
        Assert.Equal(0L, Cha("select 作业历史未完成次数 from [初三（2）班]"))
        Assert.Equal("迟到", Cha("select 备注 from [初三（2）班]"))
        ' Answering !Yes to both questions also empties 备注.
        Using d As New Duihua("!Yes", "!Yes")
            f.cmd1qingkong.PerformClick()
        End Using
        Assert.Equal("", Cha("select 备注 from [初三（2）班]"))
        Guan(f)
    End Sub

    <Fact>
    Public Sub 备份数据库_复制到所选文件()
        Dim f = Kai()
        Daoru(f, "2", "张三")
        Dim p = Path.Combine(Path.GetTempPath, "beifen_" & Guid.NewGuid.ToString("N") & ".mdb")
        Using d As New Duihua(p)
            f.cmd4beifen.PerformClick()
            Assert.Equal("备份成功！", d.Xiaoxi.Last)
        End Using
        ' The backup must equal students.mdb beside the executable byte for byte.
        Assert.Equal(File.ReadAllBytes(Path.Combine(Application.StartupPath, "students.mdb")), File.ReadAllBytes(p))
        Guan(f)
    End Sub

    ' 压缩在未注册时按钮禁用（jy()），注册后可用；这里直接调它的处理。
    <Fact>
    Public Sub 压缩数据库_库换成压缩后的文件连接仍可用()
        Dim f = Kai()
        ' The button starts disabled, which is why Dian calls the handler directly.
        Assert.False(f.cmd4yasuo.Enabled)
        Daoru(f, "2", "张三")
        Using d As New Duihua()
            Dian(f, "cmd4yasuo_Click")
            Assert.Equal({"数据库压缩成功，数据库体积已经优化！"}, d.Xiaoxi)
        End Using
        Assert.False(File.Exists(Path.Combine(Application.StartupPath, "ss.mdb")))
        Assert.Equal("张三", Cha("select 姓名 from [初三（2）班]"))
        ' Adding a student after compressing shows that writes still go through the connection.
        f.txtshou.Text = "李四"
        Using d As New Duihua("!Yes")
            f.cmdadd.PerformClick()
        End Using
        Assert.Equal(2L, Cha("select count(*) from [初三（2）班]"))
        Guan(f)
    End Sub

    ' 导出在未注册时按钮禁用（jy()），注册后可用；这里像 cmd1daochu_Click 一样设好 banjidaochu 开导出选项。
    <Fact>
    Public Sub 导出名单再导入_读回导出的名字()
        Dim f = Kai()
        Daoru(f, "2", "张三", "李四", "王五")
        f.listxuesheng.SelectedItem = "李四"
        ' 李四 is set to 离校 before exporting, and of the three only 王五 and 张三 come back from the
        ' file.
        f.cmddel.PerformClick()
        ' frmdaochuoption takes the class from banjidaochu, so it is set before the form opens.
        banjidaochu = f.list1banji.Text
        Dim p = Path.Combine(Path.GetTempPath, "daochu_" & Guid.NewGuid.ToString("N") & ".xls")
        Dim o As New frmdaochuoption : o.Show()
        Using d As New Duihua(p)
            o.cmddaochu.PerformClick()
            Assert.Equal({"成功导出！"}, d.Xiaoxi)
        End Using
        Assert.True(o.IsDisposed)
        f.combnianji.SelectedIndex = 4
        ' Class number 3 gives the new class 初三（3）班, so importing the exported file is not refused
        ' as a duplicate.
        f.txtbanji.Text = "3"
        Using d As New Duihua(p)
            f.cmddaoru.PerformClick()
        End Using
        ' 导出的第一行是列名，导入从第一行读起，所以列名也成了一个"学生"。
        Assert.Equal({"王五", "姓名", "张三"}, Banji(f))
        Guan(f)
    End Sub
End Class
