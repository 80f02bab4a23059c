Imports System.IO

''' <summary>
''' 日常问题（Form1）：名称列表、测试的知识点入档、学生的谈话/作业/试卷记录、查找、报表。
''' 每个测试在新库上导入初一（1）班（张三、李四、王五；按大写排序后为 李四、王五、张三），再像菜单那样打开 Form1。
''' </summary>
Public Class Form1Tests
    ''' <summary>用“数据管理”窗体导入一个班：名单是 Excel 代替品读的文本文件，每行一个姓名。</summary>
    Private Sub Daoru(ByVal banhao As String, ParamArray xingming() As String)
        ' The class number in the file name keeps the two imports of Dakai(erban:=True) in
        ' separate files.
        Dim wenjian = Path.Combine(Path.GetTempPath, "mingdan" & banhao & ".xls")
        File.WriteAllLines(wenjian, xingming)
        Dim f As New frmmingdan
        f.Show()
        ' Later queries use tables named 初一（1）班 and 初一（2）班, which this grade index and txtbanji
        ' yield.
        f.combnianji.SelectedIndex = 2
        f.txtbanji.Text = banhao
        ' cmddaoru asks for a file; the path is the answer supplied through Duihua.
        Using d As New Duihua(wenjian)
            f.cmddaoru.PerformClick()
        End Using
        f.Close()
    End Sub

    ''' <summary>新库、主窗口（main_Load 运行 jianyansub），导入初一（1）班，打开 Form1。</summary>
    Private Function Dakai(Optional ByVal erban As Boolean = False) As Form1
        XinKu()
        frmmain = New main
        frmmain.Show()
        Daoru("1", "张三", "李四", "王五")
        ' Only the cross-class test asks for the second class, whose four students sort by
        ' capitals as 钱二, 孙三, 周四, 赵一.
        If erban Then Daoru("2", "赵一", "钱二", "孙三", "周四")
        Dim f As New Form1
        f.Show()
        Return f
    End Function

    Private Sub Guan(ByVal f As Form1)
        f.Close()
        ' Form1 is only closed; frmmain is disposed so the next test can replace it.
        frmmain.Dispose()
    End Sub

    ''' <summary>关掉 Form1，直接在库里写好数据，再像菜单那样重新打开 Form1。</summary>
    Private Function Chongkai(ByVal f As Form1, ParamArray sql() As String) As Form1
        ' Form1 is closed before the SQL runs so that the new instance below loads the written
        ' rows.
        f.Close()
        For Each s In sql
            Zhixing(s)
        Next
        f = New Form1
        f.Show()
        Return f
    End Function

    ''' <summary>21 次作业和 21 次测试；李四在第 1、2、11、21 次上都有问题（历史和至今都记“否”）。</summary>
    Private Function Ershiyici() As Form1
        Dim f = Dakai()
        Dim sql As New List(Of String)
        For k = 0 To 20
            ' 排序 runs 0 to 20 while names run 1 to 21, so 作业11 has 排序 10; bytefenke files every
            ' row under the current category.
            sql.Add("insert into zuoyelist values('作业" & k + 1 & "'," & k & ",''," & bytefenke & ")")
            sql.Add("insert into kaoshilist values('测试" & k + 1 & "'," & k & ",'无'," & bytefenke & ",'')")
        Next
        ' One character per occasion, 50 in all; positions 1, 2, 11 and 21 are 否 and the rest 是,
        ' so 作业11 (排序 10) maps to character 11.
        Dim fou = String.Concat(Enumerable.Range(1, 50).Select(Function(k) If({1, 2, 11, 21}.Contains(k), "否", "是")))
        ' All four counters are set to 4 to agree with the four 否 characters in each string.
        sql.Add("update [初一（1）班] set 作业历史未完成='" & fou & "',作业至今未完成='" & fou & "',试卷历史有问题='" & fou & "',试卷至今未处理='" & fou & "',作业历史未完成次数=4,作业至今未完成次数=4,试卷历史有问题次数=4,试卷至今未处理次数=4 where 姓名='李四'")
        Return Chongkai(f, sql.ToArray)
    End Function

    ''' <summary>在“准备工作”页的某个列表里逐个添加名称（0 作业，1 测试，2 知识点）。</summary>
    Private Sub Tianjia(ByVal f As Form1, ByVal liebiao As Integer, ParamArray mingcheng() As String)
        ' Tab 0 holds the name lists; com1addlist picks which list cmd1add writes to.
        f.TabControl1.SelectedIndex = 0
        f.com1addlist.SelectedIndex = liebiao
        For Each m In mingcheng
            f.txt1list.Text = m
            f.cmd1add.PerformClick()
        Next
    End Sub

    ''' <summary>像用户单击那样只选中 list1list 的一项（它可多选，设 SelectedIndex 会保留原来的选中项）。</summary>
    Private Sub Xuan(ByVal f As Form1, ByVal k As Integer)
        f.list1list.ClearSelected()
        f.list1list.SelectedIndex = k
    End Sub

    ''' <summary>知识点 修辞(0)、标点(1)，测试 测试一、测试二 都关联这两个知识点。</summary>
    Private Sub Ceshi(ByVal f As Form1)
        Tianjia(f, 2, "修辞", "标点")
        Tianjia(f, 1, "测试一", "测试二")
        ' Each pass selects one test, marks it as recorded and checks both knowledge points; the
        ' empty Duihua scope collects whatever cmd1rudang shows.
        For k = 0 To 1
            Xuan(f, k)
            f.opt1yes.Checked = True
            f.chk1zhishilist.SetItemChecked(0, True)
            f.chk1zhishilist.SetItemChecked(1, True)
            Using d As New Duihua()
                f.cmd1rudang.PerformClick()
            End Using
        Next
    End Sub

    ''' <summary>试卷错误方式下给一个学生记某次测试的问题，并勾上错的知识点（按 chk2listdangqian 的序号）。</summary>
    Private Sub Jicuo(ByVal f As Form1, ByVal ceshi As Integer, ByVal banji As Integer, ByVal xuesheng As Integer, ParamArray dian() As Integer)
        f.TabControl1.SelectedIndex = 1
        ' comgongneng index 2 is that mode; the tests use index 0 for talk records and index 1 for
        ' homework hand-in.
        f.comgongneng.SelectedIndex = 2
        f.listbanji.SelectedIndex = banji
        Xuan(f, ceshi)
        f.listxuesheng.SelectedIndex = xuesheng
        ' cmdjia records the problem for the selected student; the points checked afterwards are
        ' saved by cmd2alterzhishi.
        f.cmdjia.PerformClick()
        For Each k In dian
            ' Each item is selected as well as checked, as a user click would do.
            f.chk2listdangqian.SelectedIndex = k
            f.chk2listdangqian.SetItemChecked(k, True)
        Next
        f.cmd2alterzhishi.PerformClick()
    End Sub

    ''' <summary>班级表里每个学生的一列，按导入顺序：张三、李四、王五。</summary>
    Private Function Ban(ByVal lie As String, Optional ByVal biao As String = "初一（1）班") As String
        ' lie is pasted into the SQL, so callers pass substr chains; the result is 姓名:value pairs
        ' separated by spaces in table order.
        Return CStr(Cha("select group_concat(姓名 || ':' || " & lie & ", ' ') from [" & biao & "]"))
    End Function

    Private Function Xiang(ByVal l As ListBox) As String
        Return String.Join(",", l.Items.Cast(Of Object))
    End Function

    <Fact>
    Public Sub 名称列表_添加改名和备注()
        Dim f = Dakai()
        Tianjia(f, 0, "作业一", "作业二")
        Xuan(f, 0)
        f.txt1list.Text = "作业甲"
        ' cmd1alter renames the selected item in place and keeps 排序 0, which is how the note below
        ' is found.
        f.cmd1alter.PerformClick()
        f.txtzuoyebeizhu.Text = "第12页"
        f.cmdzuoyebeizhusave.PerformClick()
        ' 名称不变、只改备注也可以用“修改”。
        Xuan(f, 1)
        f.txt1list.Text = "作业二"
        f.txtzuoyebeizhu.Text = "第3页"
        ' No message appears although the name itself is unchanged.
        Using d As New Duihua()
            f.cmd1alter.PerformClick()
            Assert.Empty(d.Xiaoxi)
        End Using
        Tianjia(f, 1, "测试一")
        Tianjia(f, 2, "修辞")
        Assert.Equal("作业甲,作业二", Cha("select group_concat(名称) from zuoyelist"))
        Assert.Equal("第12页", Cha("select 备注 from zuoyelist where 排序=0"))
        Assert.Equal("第3页", Cha("select 备注 from zuoyelist where 排序=1"))
        ' A new test starts with 排序 0 and 知识点 无, before any point is linked.
        Assert.Equal("测试一|0|无", Cha("select 名称 || '|' || 排序 || '|' || 知识点 from kaoshilist"))
        ' 大写 holds the capitals of the pinyin, and 错误次数 starts at 0.
        Assert.Equal("修辞|XC|0", Cha("select 知识点 || '|' || 大写 || '|' || 错误次数 from zhishilist"))
        ' With com1addlist on knowledge points, list1list shows them, and chk1zhishilist offers
        ' the same names for linking.
        Assert.Equal("修辞", Xiang(f.list1list))
        Assert.Equal("修辞", f.chk1zhishilist.Items(0))
        Guan(f)
    End Sub

    <Fact>
    Public Sub 名称列表_查询后导出txt和xls()
        Dim f = Dakai()
        Tianjia(f, 0, "作业一", "默写", "作业二")
        f.txtquery.Text = "作业"
        ' The query matches 作业一 and 作业二 but not 默写; the exports below write only these matches.
        f.cmdquery.PerformClick()
        Assert.Equal("查询结果：2条记录", f.lblquery.Text)
        Dim txt = Path.Combine(Path.GetTempPath, "作业名称列表.txt")
        Dim xls = Path.Combine(Path.GetTempPath, "作业名称列表.xls")
        File.Delete(txt)
        File.Delete(xls)
        f.rdb1txtfile.Checked = True
        Using d As New Duihua(txt)
            f.cmd1export1.PerformClick()
            Assert.Equal({"成功导出！"}, d.Xiaoxi)
        End Using
        f.rdb1Excelfile.Checked = True
        Using d As New Duihua(xls)
            f.cmd1export1.PerformClick()
        End Using
        ' The txt export separates rows with CRLF and ends with one extra line break; the xls
        ' export uses LF only.
        Assert.Equal("作业一" & vbCrLf & "作业二" & vbCrLf & Environment.NewLine, File.ReadAllText(txt))
        Assert.Equal("作业一" & vbLf & "作业二" & vbLf, File.ReadAllText(xls))
        ' 方括号按字面查找。
        Tianjia(f, 0, "默写[课外]")
        f.txtquery.Text = "["
        f.cmdquery.PerformClick()
        ' Only 默写[课外] matches.
        Assert.Equal("查询结果：1条记录", f.lblquery.Text)
        Guan(f)
    End Sub

    <Fact>
    Public Sub 名称列表_空名和重名不添加()
        Dim f = Dakai()
        Tianjia(f, 0, "作业一")
        Using d As New Duihua()
            ' Both rejections happen in one scope, so d.Xiaoxi holds the two messages in order.
            Tianjia(f, 0, "", "作业一")
            Assert.Equal({"请输入你要添加的内容！", "该名称已经存在，请重新输入！"}, d.Xiaoxi)
        End Using
        ' 在输入框里按回车也是添加；回车留下的换行（Mono 下只有 vbLf）不进名称，重名照样查出。
        For Each m In {"作业二", "作业一"}
            ' The text ends with vbLf as Enter leaves it; 作业二 is added and 作业一 is refused as a
            ' duplicate.
            f.txt1list.Text = m & vbLf
            Using d As New Duihua()
                Diaoyong(f, "txt1list_KeyUp", f.txt1list, New KeyEventArgs(Keys.Enter))
            End Using
        Next
        ' Names stay in insertion order, and the trailing line feed is not stored.
        Assert.Equal("作业一,作业二", Cha("select group_concat(名称) from zuoyelist"))
        Assert.Equal("作业一,作业二", Xiang(f.list1list))
        Guan(f)
    End Sub

    <Fact>
    Public Sub 测试关联知识点后入档_不入档要确认()
        Dim f = Dakai()
        Ceshi(f)
        ' 知识点 holds the indexes of the linked points separated by commas.
        Assert.Equal("测试一:0,1 测试二:0,1", Cha("select group_concat(名称 || ':' || 知识点, ' ') from kaoshilist"))
        Xuan(f, 0)
        f.optno.Checked = True
        ' !No answers the warning with No: the message appears and the links remain.
        Using d As New Duihua("!No")
            f.cmd1rudang.PerformClick()
            Assert.Equal({"选择不记入档案，将会清空★所有班级★关于该次考试的所有记录，请谨慎操作！"}, d.Xiaoxi)
        End Using
        Assert.Equal("0,1", Cha("select 知识点 from kaoshilist where 名称='测试一'"))
        ' !Yes confirms; the last message reports the record and the links are reset to 无.
        Using d As New Duihua("!Yes")
            f.cmd1rudang.PerformClick()
            Assert.Equal("成绩记入档案！", d.Xiaoxi.Last)
        End Using
        Assert.Equal("无", Cha("select 知识点 from kaoshilist where 名称='测试一'"))
        Guan(f)
    End Sub

    <Fact>
    Public Sub 日常谈话_加日期后保存()
        Dim f = Dakai()
        ' Index 0 is the talk mode; student index 1 is 王五, since the list sorts by capitals.
        f.comgongneng.SelectedIndex = 0
        f.listxuesheng.SelectedIndex = 1
        f.cmdjia.PerformClick()
        ' cmdjia inserts ● plus today's short date and two spaces into RichTextBox2.
        Dim riqi = "●" & FormatDateTime(Now, DateFormat.ShortDate) & "  "
        Assert.Equal(riqi, f.RichTextBox2.Text)
        f.RichTextBox2.Text &= "上课说话"
        Using d As New Duihua()
            f.cmdsuijialter.PerformClick()
            Assert.Equal({"修改成功！"}, d.Xiaoxi)
        End Using
        ' Saving also sets both 随机抽查 and 随机抽查未完成 to 1.
        Assert.Equal(riqi & "上课说话|1|1", Cha("select 随机备注 || '|' || 随机抽查 || '|' || 随机抽查未完成 from [初一（1）班] where 姓名='王五'"))
        Assert.Equal("共1条记录", f.Label18.Text)
        Guan(f)
    End Sub

    <Fact>
    Public Sub 作业交送_收齐已交再记未交()
        Dim f = Dakai()
        Tianjia(f, 0, "作业一")
        f.TabControl1.SelectedIndex = 1
        ' Indexes 0 and 1 are 李四 and 王五, added to the handed-in list; adding 李四 a second time is
        ' refused.
        f.listxuesheng.SelectedIndex = 0
        f.cmdjia.PerformClick()
        f.listxuesheng.SelectedIndex = 1
        f.cmdjia.PerformClick()
        f.listxuesheng.SelectedIndex = 0
        Using d As New Duihua()
            f.cmdjia.PerformClick()
            Assert.Equal({"该学生已经添加，请确认！"}, d.Xiaoxi)
        End Using
        Assert.Equal("李四,王五", Xiang(f.listjiaozuoye))
        ' cmdjiaozuoye collects the work: listjiaozuoye then shows who is missing, and 张三 is
        ' recorded as not handed in.
        f.cmdjiaozuoye.PerformClick()
        Assert.Equal("张三", Xiang(f.listjiaozuoye))
        Assert.Equal("未交作业学生人数为：1人", f.Label11.Text)
        ' optweijiao makes cmdjia record a missing hand-in, here for 李四, so 李四 and 张三 both end
        ' with 否 and count 1 while 王五 stays 是0.
        f.optweijiao.Checked = True
        f.listxuesheng.SelectedIndex = 0
        f.cmdjia.PerformClick()
        Assert.Equal("张三:否1否1 李四:否1否1 王五:是0是0", Ban("substr(作业历史未完成,1,1) || 作业历史未完成次数 || substr(作业至今未完成,1,1) || 作业至今未完成次数"))
        Assert.Equal("李四,张三", Xiang(f.listdancino))
        Guan(f)
    End Sub

    <Fact>
    Public Sub 试卷错误_记问题和错的知识点()
        Dim f = Dakai()
        Ceshi(f)
        ' Arguments: 测试二 (index 1), class 0, student 0 = 李四, point 1 = 标点.
        Jicuo(f, 1, 0, 0, 1)
        ' substr position 2 is the second occasion, 测试二 with 排序 1; 李四's 知识点 entry for 测试一 stays 无
        ' and the one for 测试二 is 1.
        Assert.Equal("张三:是0是0|无,无 李四:否1否1|无,1 王五:是0是0|无,无", Ban("substr(试卷历史有问题,2,1) || 试卷历史有问题次数 || substr(试卷至今未处理,2,1) || 试卷至今未处理次数 || '|' || substr(知识点,1,3)"))
        Assert.Equal("修辞:0 标点:1", Cha("select group_concat(知识点 || ':' || 错误次数, ' ') from zhishilist"))
        Assert.Equal("标点", Xiang(f.list2zhishiname))
        ' list2zhishiname shows the points 李四 got wrong, and listweichuli his open test problems.
        Assert.Equal("测试二", Xiang(f.listweichuli))
        Guan(f)
    End Sub

    <Fact>
    Public Sub 试卷错误_记下即刷新当前任务记录()
        Dim f = Dakai()
        Ceshi(f)
        Jicuo(f, 1, 0, 0, 1)
        ' Recording a second student for the same test refreshes Label6 and list2danci without
        ' reselecting anything.
        Jicuo(f, 1, 0, 1, 1)
        Assert.Equal("历史总计2人", f.Label6.Text)
        Assert.Equal("李四,王五", Xiang(f.list2danci))
        Guan(f)
    End Sub

    <Fact>
    Public Sub 未处理问题_逐个解决和全部完成()
        Dim f = Dakai()
        Tianjia(f, 0, "作业一", "作业二")
        f.TabControl1.SelectedIndex = 1
        f.optweijiao.Checked = True
        For Each k In {0, 1}
            ' Both assignments are recorded as missing for 李四 and 王五.
            Xuan(f, k)
            f.listxuesheng.SelectedIndex = 0
            f.cmdjia.PerformClick()
            f.listxuesheng.SelectedIndex = 1
            f.cmdjia.PerformClick()
        Next
        f.listxuesheng.SelectedIndex = 0
        Assert.Equal("作业一,作业二", Xiang(f.listweichuli))
        f.listweichuli.SelectedIndex = 0
        ' cmdjian2 clears only the selected pending item, 作业一.
        f.cmdjian2.PerformClick()
        Assert.Equal("作业二", Xiang(f.listweichuli))
        ' cmd2allwancheng acts on 作业二, the item still selected in list1list, and clears it for 王五
        ' as well, which leaves him at 否是1.
        Using d As New Duihua("!Yes")
            f.cmd2allwancheng.PerformClick()
        End Using
        ' 李四的作业一逐个解决，作业二全部完成；只清“至今未完成”，“历史未完成”保留。
        Assert.Equal("张三:是是0是是0 李四:否否2是是0 王五:否否2否是1", Ban("substr(作业历史未完成,1,2) || 作业历史未完成次数 || substr(作业至今未完成,1,2) || 作业至今未完成次数"))
        Guan(f)
    End Sub

    <Fact>
    Public Sub 未处理和历史问题_逐个去掉时只去掉所选的一次()
        Dim f = Ershiyici()
        ' 作业交送和试卷错误：未处理问题和历史问题都依次去掉 第2次、第1次、第21次、第11次。
        For Each gongneng In {1, 2}
            f.comgongneng.SelectedIndex = gongneng
            f.listxuesheng.SelectedIndex = 0
            ' Each index refers to the list as it stands after the previous removal; cmdjian on
            ' the history list needs the !Yes confirmation.
            For Each k In {1, 0, 1, 0}
                f.listweichuli.SelectedIndex = k
                f.cmdjian2.PerformClick()
                f.listlishi.SelectedIndex = k
                Using d As New Duihua("!Yes")
                    f.cmdjian.PerformClick()
                End Using
            Next
            Assert.Equal(0, f.listweichuli.Items.Count + f.listlishi.Items.Count)
        Next
        ' The counters sum to 0 and instr finds no 否 in the four joined strings, so each removal
        ' cleared exactly the selected occasion.
        Assert.Equal("0|0", Cha("select (作业历史未完成次数 + 作业至今未完成次数 + 试卷历史有问题次数 + 试卷至今未处理次数) || '|' || instr(作业历史未完成 || 作业至今未完成 || 试卷历史有问题 || 试卷至今未处理, '否') from [初一（1）班] where 姓名='李四'"))
        Guan(f)
    End Sub

    <Fact>
    Public Sub 成绩表_零分也列出分数和名次()
        ' 期中's only row is 李四 with score 0 and class rank 3; 王五 has none.
        Dim f = Chongkai(Dakai(), "insert into kaoshiname values('期中',0," & bytefenke & ",'',0,'','无','无','无')",
                         "create table 期中 as select * from chengjimodel",
                         "insert into 期中 values('初一（1）班','李四',0,'LS',3,0)")
        f.listxuesheng.SelectedIndex = 1
        Assert.Equal("未查到", f.list2kaoshifenshu.Items(0))
        f.listxuesheng.SelectedIndex = 0
        ' A zero score still shows score and rank rather than 未查到.
        Assert.Equal("0      3", f.list2kaoshifenshu.Items(0))
        Guan(f)
    End Sub

    <Fact>
    Public Sub 重新记录_清掉本次测试的记录()
        Dim f = Dakai()
        Ceshi(f)
        ' 测试一, 李四, both points.
        Jicuo(f, 0, 0, 0, 0, 1)
        Using d As New Duihua("!Yes")
            ' With !Yes, cmd2redo resets 李四's first occasion, both point counters and 测试一's links
            ' to 无.
            f.cmd2redo.PerformClick()
        End Using
        Assert.Equal("李四:是0是0|无", Cha("select 姓名 || ':' || substr(试卷历史有问题,1,1) || 试卷历史有问题次数 || substr(试卷至今未处理,1,1) || 试卷至今未处理次数 || '|' || substr(知识点,1,1) from [初一（1）班] where 姓名='李四'"))
        Assert.Equal("修辞:0 标点:0", Cha("select group_concat(知识点 || ':' || 错误次数, ' ') from zhishilist"))
        Assert.Equal("无", Cha("select 知识点 from kaoshilist where 名称='测试一'"))
        Guan(f)
    End Sub

    <Fact>
    Public Sub 查找_备注和谈话记录并跳到学生()
        Dim f = Dakai()
        ' Index 2 is 张三.
        f.listxuesheng.SelectedIndex = 2
        f.RichTextBox1.Text = "家长电话123"
        Using d As New Duihua()
            f.cmdbeizhu.PerformClick()
        End Using
        Assert.Equal("家长电话123", Cha("select 备注 from [初一（1）班] where 姓名='张三'"))
        f.txt2beizhu.Text = "电话"
        f.cmd2beizhuchaxun.PerformClick()
        Assert.Equal("张三", Xiang(f.list2beizhu))
        Assert.Equal("记录共有1人", f.Label8.Text)
        ' Selecting another student first shows that clicking the search result moves listxuesheng
        ' to 张三.
        f.listxuesheng.SelectedIndex = 0
        f.list2beizhu.SelectedIndex = 0
        Assert.Equal("张三", f.listxuesheng.Text)
        f.comgongneng.SelectedIndex = 0
        f.listxuesheng.SelectedIndex = 1
        ' Mode 0, student 王五; his talk record contains 背诵 for the second search.
        f.RichTextBox2.Text = "●抽查背诵"
        Using d As New Duihua()
            f.cmdsuijialter.PerformClick()
        End Using
        f.txt2suijichaxun.Text = "背诵"
        f.cmdsuijichaxun.PerformClick()
        Assert.Equal("王五", Xiang(f.lstsuijichaxun))
        Assert.Equal("记录共有1人", f.Label16.Text)
        f.listxuesheng.SelectedIndex = 0
        f.lstsuijichaxun.SelectedIndex = 0
        Assert.Equal("王五", f.listxuesheng.Text)
        Guan(f)
    End Sub

    Private Function Biao(ByVal g As DataGridView) As String
        ' String.Join turns Nothing cells into empty text, so blank cells appear as adjacent bars.
        Return String.Join(" / ", g.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))))
    End Function

    <Fact>
    Public Sub 报表_作业批改记录和学生交送统计()
        Dim f = Dakai()
        Tianjia(f, 0, "作业一", "作业二")
        f.TabControl1.SelectedIndex = 1
        f.optweijiao.Checked = True
        Xuan(f, 0)
        f.listxuesheng.SelectedIndex = 2
        f.cmdjia.PerformClick()
        f.TabControl1.SelectedIndex = 0
        ' Xuan(f, 0) left 作业一 selected; SetSelected adds 作业二, so both are reported.
        f.list1list.SetSelected(1, True)
        f.cmd1zuoyedaochu.PerformClick()
        Dim r = Application.OpenForms.OfType(Of Form1_2).Last
        ' strexamname lists the selected 排序 values 0,1 before the semicolon.
        Assert.Equal("0,1;0", strexamname)
        Assert.Equal("作业一||1|张三|1|张三 / 作业二||0||0|", Biao(r.DataGridView1))
        Assert.False(r.cmdexport.Enabled)
        r.Close()
        ' With rdb1schoolworkrecord unchecked the report lists students in capital order; only 张三
        ' has 作业一 missing.
        f.rdb1schoolworkrecord.Checked = False
        f.cmd1zuoyedaochu.PerformClick()
        r = Application.OpenForms.OfType(Of Form1_2).Last
        Assert.Equal("李四|0||0| / 王五|0||0| / 张三|1|作业一|1|作业一", Biao(r.DataGridView1))
        r.Close()
        f.list1list.ClearSelected()
        Using d As New Duihua()
            ' With nothing selected, a message appears instead of a report.
            f.cmd1zuoyedaochu.PerformClick()
            Assert.Equal({"请先选中需要参加统计的作业名称！"}, d.Xiaoxi)
        End Using
        Guan(f)
    End Sub

    <Fact>
    Public Sub 报表_换到没有班级的分科也能打开()
        Dim f = Dakai()
        Tianjia(f, 0, "作业一")
        ' 未分科 has no classes, yet the report must open with an empty class list.
        frmmain.listfenke.SelectedIndex = frmmain.listfenke.Items.IndexOf("未分科")
        f.cmd1zuoyedaochu.PerformClick()
        Dim r = Application.OpenForms.OfType(Of Form1_2).Last
        Assert.Equal(0, r.listbanji.Items.Count)
        Assert.False(r.cmdexport.Enabled)  ' 装入一直做到最后一步
        r.Close()
        Guan(f)
    End Sub

    <Fact>
    Public Sub 报表_知识点错误统计和错误总计()
        Dim f = Dakai()
        Ceshi(f)
        Tianjia(f, 1, "测试三")
        ' 测试一: 李四 is wrong on both points; next, 张三 (index 2) is wrong on 标点 only.
        Jicuo(f, 0, 0, 0, 0, 1)
        Jicuo(f, 0, 0, 2, 1)
        f.TabControl1.SelectedIndex = 0
        Xuan(f, 0)
        f.rdb1instudent.Checked = True
        ' rdb1instudent gives one row per student with a × under each wrong point.
        f.cmd1query1.PerformClick()
        Dim r = Application.OpenForms.OfType(Of Form1_2).Last
        Assert.Equal("学生姓名|错误个数|修辞|标点", String.Join("|", r.DataGridView1.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Name)))
        Assert.Equal("李四|2|×|× / 张三|1||×", Biao(r.DataGridView1))
        Assert.False(r.cmdexport.Enabled)
        r.Close()
        f.rdb1inzhishidian.Checked = True
        ' rdb1inzhishidian gives one row per point, with the count and the names joined by 、.
        f.cmd1query1.PerformClick()
        r = Application.OpenForms.OfType(Of Form1_2).Last
        Assert.Equal("修辞|1|李四 / 标点|2|李四、张三", Biao(r.DataGridView1))
        r.Close()
        Using d As New Duihua()
            f.list1list.ClearSelected()
            f.cmd1query1.PerformClick()
            ' Index 2 is 测试三, which has no linked points.
            f.list1list.SetSelected(2, True)
            f.cmd1query1.PerformClick()
            Assert.Equal({"请至少选择一个测试名称！", "《测试三》没有相关知识点记录，请确认选择！"}, d.Xiaoxi)
        End Using
        ' Neither refused query left a report open.
        Assert.Empty(Application.OpenForms.OfType(Of Form1_2))
        f.com1addlist.SelectedIndex = 2
        ' The knowledge-point totals list 标点 with 2 errors before 修辞 with 1.
        f.cmd1zhishitotall.PerformClick()
        Dim z = Application.OpenForms.OfType(Of Form1_1).Last
        Assert.Equal("标点|2|BD|1|1 / 修辞|1|XC|0|1", Biao(z.datagridview1))
        Assert.False(z.cmdexport.Enabled)
        z.Close()
        Guan(f)
    End Sub

    <Fact>
    Public Sub 改测试知识点_第二个班的学生按本班姓名改()
        Dim f = Dakai(erban:=True)
        Ceshi(f)
        ' 测试一, second class, student 3 = 赵一, point 1 = 标点.
        Jicuo(f, 0, 1, 3, 1)
        Assert.Equal("赵一", f.listxuesheng.Text)
        ' Back in the first class, 标点 is unlinked from 测试一 and the test is recorded again.
        f.listbanji.SelectedIndex = 0
        f.TabControl1.SelectedIndex = 0
        Xuan(f, 0)
        f.chk1zhishilist.SetItemChecked(1, False)
        Using d As New Duihua()
            f.cmd1rudang.PerformClick()
        End Using
        Assert.Equal("0", Cha("select 知识点 from kaoshilist where 名称='测试一'"))
        ' 赵一's record in 初一（2）班 is cleared and 标点's counter drops to 0, although the first class
        ' is selected.
        Assert.Equal("是0是0|无", Cha("select substr(试卷历史有问题,1,1) || 试卷历史有问题次数 || substr(试卷至今未处理,1,1) || 试卷至今未处理次数 || '|' || substr(知识点,1,1) from [初一（2）班] where 姓名='赵一'"))
        Assert.Equal(0, CInt(Cha("select 错误次数 from zhishilist where 知识点='标点'")))
        Guan(f)
    End Sub

    <Fact>
    Public Sub 清空或重记一次测试_只改这次测试的知识点记录()
        Dim f = Dakai()
        Ceshi(f)
        Jicuo(f, 0, 0, 0, 0, 1)
        Jicuo(f, 1, 0, 0, 1)
        ' 李四's 知识点 holds one comma-separated entry per test in 排序 order, with the points inside a
        ' test joined by ;, so 0;1 is 测试一 and 1 is 测试二.
        Assert.Equal("0;1,1,无", Cha("select substr(知识点,1,7) from [初一（1）班] where 姓名='李四'"))
        f.TabControl1.SelectedIndex = 0
        Xuan(f, 1)
        f.optno.Checked = True
        Using d As New Duihua("!Yes")
            ' Clearing 测试二 resets only its entry, giving 0;1,无,无.
            f.cmd1rudang.PerformClick()
        End Using
        Assert.Equal("0;1,无,无", Cha("select substr(知识点,1,7) from [初一（1）班] where 姓名='李四'"))
        f.opt1yes.Checked = True
        f.chk1zhishilist.SetItemChecked(1, True)
        Using d As New Duihua()
            f.cmd1rudang.PerformClick()
        End Using
        ' 测试二 is recorded again with 修辞, then cmd2redo clears it, leaving 测试一's entry untouched.
        Jicuo(f, 1, 0, 0, 0)
        Using d As New Duihua("!Yes")
            f.cmd2redo.PerformClick()
        End Using
        Assert.Equal("0;1,无,无", Cha("select substr(知识点,1,7) from [初一（1）班] where 姓名='李四'"))
        Guan(f)
    End Sub
End Class
