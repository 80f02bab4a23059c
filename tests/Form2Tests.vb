' 成绩处理（Form2）：考试的新建、导入、改名、备注、删除、导出，键盘录分、改名删人、排名，
' 平均分、查询及导出，进步或退步比较（frmduli）。
Imports System.IO

''' <summary>
''' xUnit disposes the instance after each test, and Dispose closes every open form and frmmain, so
''' no window carries over into the next test.
''' </summary>
Public Class Form2Tests
    Implements IDisposable

    ''' <summary>
    ''' The Form2 under test, created by Dakai and used by Dian, Xuan and Lufen.
    ''' </summary>
    Private f As Form2

    ''' <summary>像数据管理导入班级那样建班级表（model 的列）并登记到 list。</summary>
    Private Shared Sub BanJi(ByVal ming As String, ParamArray xingming() As String)
        ' Flag 1 files the class under 语文, the category named in the duplicate message.
        Zhixing("insert into list values('" & ming & "',1)")
        ' CREATE TABLE AS SELECT copies model's columns; each student row below fills them by
        ' position.
        Zhixing("create table " & ming & " as select * from model")
        For Each x In xingming
            ' IndexCode supplies the 大写 column; Mid(…, 2) drops the first character of the wus
            ' string.
            Zhixing("insert into " & ming & " values('" & x & "','" & IndexCode(x) & "',0,'" & shis(50) & "','" & shis(50) & "','" & shis(50) & "','" & shis(50) & "',0,0,0,0,0,'','',0,'" & Mid(wus(50), 2) & "','是','" & Mid(wus(50), 2) & "')")
        Next
    End Sub

    ''' <summary>由 chengjimodel 建一个考试成绩表，每行为 班级,姓名,分数,班级排名。</summary>
    Private Shared Sub KaoShi(ByVal ming As String, ByVal paixu As Integer, ParamArray hang() As String)
        ' 排序 also fills the fifth value, and 1 is the category flag.
        Zhixing("insert into kaoshiname values('" & ming & "'," & paixu & ",1,''," & paixu & ",'','无','无','无')")
        Zhixing("create table " & ming & " as select * from chengjimodel")
        For Each h In hang
            Dim x = Split(h, ",")
            ' h is 班级,姓名,分数,班级排名; IndexCode derives 大写, and score and rank go in unquoted as
            ' numbers.
            Zhixing("insert into " & ming & " values('" & x(0) & "','" & x(1) & "'," & x(2) & ",'" & IndexCode(x(1)) & "'," & x(3) & ",0)")
        Next
    End Sub

    ''' <summary>新库上两个班；主窗口后打开成绩处理窗口，如同菜单 功能 > 成绩处理。</summary>
    Private Sub XinKuBanJi()
        XinKu()
        BanJi("高一（1）班", "张三", "李四", "王五")
        ' Four students in two classes, which is why a new exam gets four zero scores.
        BanJi("高一（2）班", "赵六")
    End Sub

    Private Sub Dakai()
        frmmain = New main
        frmmain.Show()
        f = New Form2
        f.Show()
    End Sub

    Private Sub Dian(ByVal name As String, Optional ByVal e As EventArgs = Nothing)
        ' Handlers are called by name with f as sender; EventArgs.Empty is used when no arguments
        ' are given.
        Diaoyong(f, name, f, If(e, EventArgs.Empty))
    End Sub

    ''' <summary>像鼠标单击那样只选中考试列表的这几项。</summary>
    Private Sub Xuan(ByVal ParamArray xiang() As Integer)
        f.listkaoshiname.ClearSelected()
        For Each i In xiang
            f.listkaoshiname.SetSelected(i, True)
        Next
    End Sub

    ''' <summary>在录分框输入拼音首字母，按空格选中学生，再输入分数按空格保存。</summary>
    Private Sub Lufen(ByVal shou As String, ByVal fen As String)
        f.txt1shou.Text = shou
        Dian("txt1shou_KeyDown", New KeyEventArgs(Keys.Space))
        f.txt1fenshu.Text = fen
        Dian("txt1fenshu_KeyDown", New KeyEventArgs(Keys.Space))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList snapshots OpenForms, because disposing a form removes it from the live collection
        ' during the loop.
        For Each x In Application.OpenForms.Cast(Of Form).ToList
            x.Dispose()
        Next
        If frmmain IsNot Nothing Then frmmain.Dispose()
    End Sub

    <Fact>
    Public Sub 新建考试每个学生零分_空名重名和带空格的名被拒()
        XinKuBanJi()
        Dakai()
        f.txt1xinjian.Text = "期中"
        Using d As New Duihua()
            Dian("cmd1xinjian_Click")
            Assert.Contains("成功新建考试名称", d.Xiaoxi.Single)
        End Using
        ' Every student of both classes gets a row with score 0.
        Assert.Equal(4L, Cha("select count(*) from 期中 where 分数=0"))
        Assert.Equal(1L, Cha("select 排序 from kaoshiname where 考试名称='期中'"))
        Assert.Equal("期中", f.listkaoshiname.Text)
        Assert.Equal(2, f.list1banji.Items.Count)
        ' A blank name, a name with an inner space and a duplicate are each refused with one
        ' message.
        f.txt1xinjian.Text = " "
        Using d As New Duihua()
            Dian("cmd1xinjian_Click")
            Assert.Contains("考试名称不能为空", d.Xiaoxi.Single)
        End Using
        f.txt1xinjian.Text = "期中 考试"
        Using d As New Duihua()
            Dian("cmd1xinjian_Click")
            Assert.Contains("考试名称只能含文字、数字、下划线和全角括号", d.Xiaoxi.Single)
        End Using
        f.txt1xinjian.Text = "期中"
        Using d As New Duihua()
            Dian("cmd1xinjian_Click")
            Assert.Contains("该考试名称已经存在！存在于分科：语文", d.Xiaoxi.Single)
        End Using
        ' The refusals add no rows.
        Assert.Equal(1L, Cha("select count(*) from kaoshiname"))
    End Sub

    <Fact>
    Public Sub 导入考试读表格文件并排名_数字开头的名被拒()
        XinKuBanJi()
        BanJi("高二（1）班", "钱七")
        ' The third class goes to category 2, outside the category Form2 shows.
        Zhixing("update list set 分科标志=2 where 表名='高二（1）班'")
        Dakai()
        Dim wenjian = Path.Combine(Path.GetTempPath, "期中成绩.xls")
        ' Each line holds class, name and score separated by tabs, with LF endings.
        File.WriteAllText(wenjian, "高一（1）班" & vbTab & "张三" & vbTab & "80" & vbLf & "高一（1）班" & vbTab & "李四" & vbTab & "95" & vbLf & "高一（1）班" & vbTab & "王五" & vbTab & "80" & vbLf)
        f.txt1daoru.Text = "期中"
        Using d As New Duihua(wenjian)
            Dian("cmd1daoru_Click")
            Assert.Equal("考试成绩成功导入！", d.Xiaoxi.Last)
        End Using
        Assert.Equal(3L, Cha("select count(*) from 期中"))
        Assert.Equal("LS", Cha("select 大写 from 期中 where 姓名='李四'"))
        ' Ranks allow ties: 95 is 1, and both 80s are 2.
        Assert.Equal("1,2,2", String.Join(",", {"李四", "张三", "王五"}.Select(Function(x) Cha("select 班级排名 from 期中 where 姓名='" & x & "'"))))
        Assert.Equal("期中", f.listkaoshiname.Text)
        Assert.Equal({"高一（1）班"}, f.list1banji.Items.Cast(Of String))
        ' A name starting with a digit is refused before anything is written.
        f.txt1daoru.Text = "2024期末"
        Using d As New Duihua(wenjian)
            Dian("cmd1daoru_Click")
            Assert.Contains("不能以数字开头", d.Xiaoxi.Single)
        End Using
        Assert.Equal(1L, Cha("select count(*) from kaoshiname"))
    End Sub

    <Fact>
    Public Sub 考试改名_备注保存_删除()
        XinKuBanJi()
        KaoShi("月考", 1, "高一（1）班,张三,70,1")
        KaoShi("期中", 2, "高一（1）班,张三,80,1")
        ' 错误率 holds one comma entry per exam position; 月考 is position 1 and 期中 position 2.
        Zhixing("update 高一（1）班 set 错误率='3;5,4,无' where 姓名='张三'")
        Dakai()
        Xuan(0)
        f.txtbeizhu.Text = "第一次月考"
        Dian("cmdzuoyebeizhusave_Click")
        Assert.Equal("第一次月考", Cha("select 备注 from kaoshiname where 考试名称='月考'"))
        Using d As New Duihua("十月 月考")
            Dian("cmdrename_Click")
            Assert.Contains("考试名称只能含文字、数字、下划线和全角括号", d.Xiaoxi.Single)
        End Using
        ' 改成已有的考试名：复制成绩表失败，考试名称表不变
        Using d As New Duihua("期中")
            Assert.ThrowsAny(Of Exception)(Sub() Dian("cmdrename_Click"))
        End Using
        Assert.Equal(1L, Cha("select count(*) from kaoshiname where 考试名称='月考'"))
        Using d As New Duihua("十月月考")
            Dian("cmdrename_Click")
        End Using
        Assert.Equal("十月月考", Cha("select 考试名称 from kaoshiname where 排序=1"))
        Assert.Equal(1L, Cha("select count(*) from 十月月考"))
        Assert.Equal({"十月月考", "期中"}, f.listkaoshiname.Items.Cast(Of String))
        ' Selecting index 1 and then 0 forces a change, so the class list reloads.
        Xuan(1)
        Xuan(0)
        f.list1banji.SelectedIndex = 0
        Assert.Equal("共1人", f.Label5.Text)
        Using d As New Duihua("!Yes")
            Dian("cmd1del_Click")
            Assert.Equal("成功删除该考试成绩表！", d.Xiaoxi.Last)
        End Using
        Assert.Equal(0L, Cha("select count(*) from sqlite_master where name='十月月考'"))
        Assert.Equal({"期中"}, f.listkaoshiname.Items.Cast(Of String))
        ' Deleting 月考 cleared position 1 only.
        Assert.Equal("无,4,无", Cha("select substr(错误率,1,5) from 高一（1）班 where 姓名='张三'"))
        Assert.Equal("期中", f.listkaoshiname.Text)
        ' The remaining 期中 has no note, so the box is emptied.
        Assert.Equal("", f.txtbeizhu.Text)
        ' 同名再建：只有新表的学生；再删另一次考试，已清掉的位置不回来
        f.txt1xinjian.Text = "十月月考"
        Using d As New Duihua()
            Dian("cmd1xinjian_Click")
        End Using
        f.list1banji.SelectedIndex = 0
        ' A recreated exam gets a zero row for every current student, not the deleted table's
        ' single row.
        Assert.Equal("共3人", f.Label5.Text)
        ' Index 0 is now 期中; deleting it clears position 2, while position 1 stays 无 though 十月月考
        ' exists again.
        Xuan(0)
        Using d As New Duihua("!Yes")
            Dian("cmd1del_Click")
        End Using
        Assert.Equal("无,无,无", Cha("select substr(错误率,1,5) from 高一（1）班 where 姓名='张三'"))
    End Sub

    <Fact>
    Public Sub 未注册时考试导出和比较导出不可用()
        XinKuBanJi()
        Dakai()
        Assert.False(f.cmd1examexport.Enabled)
        ' Both export buttons start disabled on a fresh database.
        Assert.False(f.cmd1daochu.Enabled)
    End Sub

    <Fact>
    Public Sub 键盘录分_改名删人_刷新排名()
        XinKuBanJi()
        KaoShi("期中", 1, "高一（1）班,张三,0,0", "高一（1）班,李四,0,0", "高一（1）班,王五,0,0", "高一（2）班,赵六,0,0")
        Dakai()
        f.list1banji.SelectedIndex = 0
        Assert.Equal("共3人", f.Label5.Text)
        ' Double-clicking the initials box enables score entry.
        Dian("txt1shou_DoubleClick")
        Assert.True(f.txt1fenshu.Enabled)
        Lufen("zs", "92")
        Assert.Equal(92.0, Cha("select 分数 from 期中 where 姓名='张三'"))
        Assert.Matches("^张三 +92$", f.list1xuesheng.Text)
        ' Class 1 average: 92 / 3 = 30.666…, shown as 30.67.
        Assert.Equal(30.67, CType(f.datagridjunfen.DataSource, DataTable).Rows(0)(1))
        Using d As New Duihua("张小三")
            Dian("cmd1rename_Click")
        End Using
        ' The rename also recomputes 大写.
        Assert.Equal("ZXS", Cha("select 大写 from 期中 where 姓名='张小三'"))
        Assert.Matches("^张小三 +92$", f.list1xuesheng.Text)
        ' Index 0 is 李四, who sorts before 王五 and 张小三 by capitals.
        f.list1xuesheng.SelectedIndex = 0
        Using d As New Duihua("!Yes")
            Dian("cmd1delxuesheng_Click")
        End Using
        Assert.Equal(0L, Cha("select count(*) from 期中 where 姓名='李四'"))
        Assert.Equal(2, f.list1xuesheng.Items.Count)
        Using d As New Duihua()
            Dian("cmd1freshpaiming_Click")
            Assert.Equal("成功刷新排名！", d.Xiaoxi.Single)
        End Using
        ' Ranks are per class: 赵六, alone in class 2, is 1, and 王五, behind 张小三's 92, is 2.
        Assert.Equal(2L, Cha("select 班级排名 from 期中 where 姓名='王五'"))
        Assert.Equal(1L, Cha("select 班级排名 from 期中 where 姓名='赵六'"))
        ' ww still finds 王五 after the rename and the deletion; 张小三 keeps 92.
        Lufen("ww", "85")
        Assert.Equal(85.0, Cha("select 分数 from 期中 where 姓名='王五'"))
        Assert.Equal(92.0, Cha("select 分数 from 期中 where 姓名='张小三'"))
    End Sub

    <Fact>
    Public Sub 宽过十列的姓名_列出_录分_改名()
        XinKuBanJi()
        KaoShi("期中", 1, "高一（1）班,阿依古丽·买买提艾力江,0,0", "高一（1）班,张三,0,0")
        Dakai()
        f.list1banji.SelectedIndex = 0
        Assert.Equal("共2人", f.Label5.Text)
        Dian("txt1shou_DoubleClick")
        Lufen("ayg", "88")
        ' The long name fills the column, so the score follows it without padding.
        Assert.Equal("阿依古丽·买买提艾力江88", f.list1xuesheng.Text)
        ' 88 / 2 = 44.
        Assert.Equal(44.0, CType(f.datagridjunfen.DataSource, DataTable).Rows(0)(1))
        Using d As New Duihua("阿依古丽·买买提·艾力江")
            Dian("cmd1rename_Click")
        End Using
        Assert.Equal("阿依古丽·买买提·艾力江88", f.list1xuesheng.Text)
    End Sub

    <Fact>
    Public Sub 还没有成绩的考试_选中后班级列表为空()
        XinKuBanJi()
        KaoShi("期中", 1)
        KaoShi("期末", 2, "高一（1）班,张三,80,1")
        Dakai()
        Xuan(0)
        ' An exam without rows has no classes to list.
        Assert.Empty(f.list1banji.Items)
        Xuan(1)
        Assert.Equal({"高一（1）班"}, f.list1banji.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub 几次考试一起排名后_录分写入列表所示的考试()
        XinKuBanJi()
        KaoShi("月考", 1, "高一（1）班,张三,60,0", "高一（1）班,李四,50,0")
        KaoShi("期中", 2, "高一（1）班,张三,70,0", "高一（1）班,李四,80,0")
        Dakai()
        Xuan(0, 1)
        f.list1banji.SelectedIndex = 0
        Using d As New Duihua()
            Dian("cmd1freshpaiming_Click")
        End Using
        ' After ranking both, the list's Text is the first selected exam, 月考, and score entry
        ' writes to that table only.
        Assert.Equal("月考", f.listkaoshiname.Text)
        ' Index 1 because 李四 (LS) sorts before 张三 (ZS).
        Assert.Matches("^张三 +60$", f.list1xuesheng.Items(1))
        Lufen("zs", "92")
        Assert.Equal(92.0, Cha("select 分数 from 月考 where 姓名='张三'"))
        Assert.Equal(70.0, Cha("select 分数 from 期中 where 姓名='张三'"))
    End Sub

    <Fact>
    Public Sub 各班平均分_按分数和班级查询并导出()
        XinKuBanJi()
        KaoShi("期中", 1, "高一（1）班,张三,90,1", "高一（1）班,李四,70,2", "高一（1）班,王五,50,3", "高一（2）班,赵六,80,1")
        Dakai()
        f.TabControl1.SelectedIndex = 1
        Dim junfen = CType(f.datagridjunfen.DataSource, DataTable)
        ' Class averages: (90 + 70 + 50) / 3 = 70 for class 1, and 80 for class 2.
        Assert.Equal({"1:70", "2:80"}, junfen.Rows.Cast(Of DataRow).Select(Function(r) r(0) & ":" & r(1)))
        f.txt3saixuan.Text = "60"
        Dian("cmd2chaxun_Click")
        Dim gaixie = CType(f.DataGridView1.DataSource, DataTable)
        ' 王五's 50 is the only row below 60 and is left out; the rest come highest score first.
        Assert.Equal({"张三", "赵六", "李四"}, gaixie.Rows.Cast(Of DataRow).Select(Function(r) r("姓名")))
        Assert.Equal("共有记录3条", f.Label9.Text)
        f.chk3string.Checked = True
        f.chk2classes.SetItemChecked(0, True)
        Dian("cmd2chaxun_Click")
        ' Restricted to the checked class 1; 查询排名 is recomputed within the result.
        Assert.Equal({"张三:1", "李四:2"}, gaixie.Rows.Cast(Of DataRow).Select(Function(r) r("姓名") & ":" & r("查询排名")))
        Dim wenjian = Path.Combine(Path.GetTempPath, "查询结果.xls")
        File.Delete(wenjian)
        Using d As New Duihua(wenjian)
            Dian("cmd2daochu_Click")
            Assert.Equal("成功导出！", d.Xiaoxi.Single)
        End Using
        ' The export has a header and tab-separated rows, without the 大写 column the grid holds.
        Assert.Equal({"班级" & vbTab & "姓名" & vbTab & "分数" & vbTab & "班级排名" & vbTab & "查询排名", "高一（1）班" & vbTab & "张三" & vbTab & "90" & vbTab & "1" & vbTab & "1", "高一（1）班" & vbTab & "李四" & vbTab & "70" & vbTab & "2" & vbTab & "2"}, File.ReadAllLines(wenjian))
        Dian("cmd2chaxun_Click")
        Assert.Equal({"张三:1", "李四:2"}, gaixie.Rows.Cast(Of DataRow).Select(Function(r) r("姓名") & ":" & r("查询排名")))
        Assert.Equal("ZS", gaixie.Rows(0)("大写"))
        ' Between needs two numbers separated by a space.
        f.com3yunsuan.SelectedItem = "Between"
        f.txt3saixuan.Text = "60"
        Using d As New Duihua()
            Dian("cmd2chaxun_Click")
            Assert.Equal("请输入两个分数，中间用空格隔开！", d.Xiaoxi.Single)
        End Using
        f.txt3saixuan.Text = "60 80"
        Dian("cmd2chaxun_Click")
        ' The class 1 filter is still checked, so 赵六's 80 is not a candidate; only 李四's 70 lies in
        ' range.
        Assert.Equal({"李四"}, gaixie.Rows.Cast(Of DataRow).Select(Function(r) r("姓名")))
    End Sub

    <Fact>
    Public Sub 比较结果导出_三百人的名单和长姓名()
        XinKuBanJi()
        Dim ren = Enumerable.Range(1, 300)
        ' 300 students; 月考 ranks are shifted by one against 期中.
        KaoShi("月考", 1, ren.Select(Function(i) "高一（1）班,学生" & i & ",0," & (i + 1)).ToArray)
        KaoShi("期中", 2, ren.Select(Function(i) "高一（1）班,学生" & i & ",0," & i).ToArray)
        ' 期末 adds a 301st student whose name contains a space.
        KaoShi("期末", 3, ren.Select(Function(i) "高一（1）班,学生" & i & ",0," & i).Append("高一（1）班,Muhammad Abdurahman,0,301").ToArray)
        Dakai()
        Dim wenjian = Path.Combine(Path.GetTempPath, "名次比较")
        File.Delete(wenjian & ".xls")
        File.Delete(wenjian & ".txt")
        Xuan(0, 1)
        Dian("cmd1bijiao_Click")
        Using d As New Duihua(wenjian & ".xls")
            Dian("cmd1daochu_Click")
            Assert.Equal("成功导出！", d.Xiaoxi.Single)
        End Using
        ' 300 students plus six lines; with 301 students the next export has 307.
        Assert.Equal(306, File.ReadAllLines(wenjian & ".xls").Length)
        Xuan(0, 1, 2)
        Dian("cmd1bijiao_Click")
        Using d As New Duihua(wenjian & ".txt")
            Dian("cmd1daochu_Click")
            Assert.Equal("导出成功！", d.Xiaoxi.Single)
        End Using
        Assert.Equal(307, File.ReadAllLines(wenjian & ".txt").Length)
    End Sub

    <Fact>
    Public Sub 两次考试比较本班名次_多次列总名单_少于两次被拒()
        XinKuBanJi()
        KaoShi("月考", 1, "高一（1）班,张三,0,1", "高一（1）班,李四,0,2", "高一（1）班,王五,0,3", "高一（1）班,孙七,0,4", "高一（1）班,周八,0,5", "高一（2）班,赵六,0,1")
        KaoShi("期中", 2, "高一（1）班,李四,0,1", "高一（1）班,周八,0,2", "高一（1）班,王五,0,3", "高一（1）班,张三,0,4", "高一（2）班,赵六,0,2")
        KaoShi("期末", 3, "高一（1）班,周八,0,1", "高一（1）班,李四,0,2", "高一（1）班,王五,0,3")
        Dakai()
        ' com1banji starts on the first class.
        Assert.Equal("高一（1）班", f.com1banji.Text)
        Xuan(1)
        Using d As New Duihua()
            Dian("cmd1bijiao_Click")
            Assert.Equal("请至少选择两次考试进行比较！", d.Xiaoxi.Single)
        End Using
        Assert.Empty(Application.OpenForms.OfType(Of frmduli))
        Xuan(0, 1)
        Dian("cmd1bijiao_Click")
        Dim jieguo = Application.OpenForms.OfType(Of frmduli).Single
        ' hang collapses runs of spaces so padded list text compares as single-spaced.
        Dim hang = Function(l As ListBox) l.Items.Cast(Of String).Select(Function(x) String.Join(" ", x.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)))
        Assert.Equal("高一（1）班名次比较", jieguo.Text)
        Assert.Equal({"月考", "期中"}, hang(jieguo.listkaoshiname))
        ' 月考 to 期中: 周八 goes 5→2 (gains 3), 李四 2→1 (gains 1), 张三 1→4 (loses 3), 王五 stays at 3, and
        ' 孙七 is missing from 期中; the larger gain is listed first.
        Assert.Equal({"周八 3", "李四 1"}, hang(jieguo.list1jinbu))
        Assert.Equal({"张三 3"}, hang(jieguo.list1tuibu))
        Assert.Equal({"王五"}, hang(jieguo.list1baochi))
        Assert.Equal({"孙七"}, hang(jieguo.list1weichadao))
        Assert.Equal(1, zongfenflag)
        jieguo.Dispose()
        Xuan(0, 1, 2)
        Dian("cmd1bijiao_Click")
        jieguo = Application.OpenForms.OfType(Of frmduli).Single
        ' zongfenflag is 1 after a two-exam comparison and 2 with three exams.
        Assert.Equal(2, zongfenflag)
        ' Each row lists the ranks per exam, with 无 where the student has none; 赵六 of class 2 is
        ' absent.
        Assert.Equal({"周八 5 2 1", "李四 2 1 2", "王五 3 3 3", "张三 1 4 无", "孙七 4 无 无"}, hang(jieguo.list1zongbiao))
    End Sub
End Class
