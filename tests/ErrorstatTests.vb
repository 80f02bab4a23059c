' 得分统计（frmerrorstat）：在新库上建两个班、两次考试，开窗体，跑它自己的事件处理，再读库和树。

Public Class ErrorstatTests
    ''' <summary>
    ''' 初三（1）班 李四、张三，初三（2）班 王五；两次考试 期中（位置 1）、期末（位置 2）都有这三人。
    ''' fenzhi/beizhu 是两次考试的 分值/各题备注，cuowu 是三人的 错误率（逗号分每次考试）。
    ''' </summary>
    Private Function Kai(ByVal fenzhi As String, ByVal beizhu As String, ByVal ParamArray cuowu() As String) As frmerrorstat
        ' Class tables are copied from model and entered in list, and exam tables from
        ' chengjimodel. Both exams share fenzhi and beizhu, so they have the same question layout.
        XinKu()
        ' These are flat triples of class, name and code, read as ren(3*i), ren(3*i+1) and
        ' ren(3*i+2) for student i.
        Dim ren = {"初三（1）班", "李四", "LS", "初三（1）班", "张三", "ZS", "初三（2）班", "王五", "WW"}
        For Each b In {"初三（1）班", "初三（2）班"}
            Zhixing("create table " & b & " as select * from model; insert into list values('" & b & "',1)")
        Next
        For Each k In {"期中", "期末"}
            Zhixing("create table " & k & " as select * from chengjimodel")
        Next
        Zhixing("insert into kaoshiname values('期中',1,1,'',1,'','" & fenzhi & "','无','" & beizhu & "');insert into kaoshiname values('期末',2,1,'',2,'','" & fenzhi & "','无','" & beizhu & "')")
        For i = 0 To 2
            ' The last value is the student's 错误率. A student without a cuowu entry gets 无,无,无, one
            ' 无 per comma-separated segment.
            Zhixing("insert into " & ren(3 * i) & " values('" & ren(3 * i + 1) & "','" & ren(3 * i + 2) & "',0,'','','','',0,0,0,0,0,'','',0,'无','是','" & If(cuowu.Length > i, cuowu(i), "无,无,无") & "')")
            For Each k In {"期中", "期末"}
                Zhixing("insert into " & k & " values('" & ren(3 * i) & "','" & ren(3 * i + 1) & "',0,'" & ren(3 * i + 2) & "',0,0)")
            Next
        Next
        ' main is shown before frmerrorstat opens, so whatever main does to the database at start
        ' is already done when the form reads it.
        frmmain = New main : frmmain.Show()
        Dim f As New frmerrorstat : f.Show()
        Return f
    End Function

    Private Sub Guan(ByVal f As Form)
        ' Kai makes a new main each time, so both forms are disposed here.
        f.Close() : f.Dispose() : frmmain.Dispose()
    End Sub

    Private Sub Jian(ByVal f As Form, ByVal name As String, ByVal box As Control, ByVal key As Keys)
        ' Calls the named handler through Diaoyong, with box as sender and a KeyEventArgs for key,
        ' in place of a real keystroke.
        Diaoyong(f, name, box, New KeyEventArgs(key))
    End Sub

    ''' <summary>在"具体操作"页选一题，输入分数，按空格保存；返回弹出的提示。</summary>
    Private Function Dafen(ByVal f As frmerrorstat, ByVal node As TreeNode, ByVal fen As String) As List(Of String)
        f.TabControl1.SelectedIndex = 1
        f.TreeView2.SelectedNode = node
        f.txt2fenshu.Text = fen
        Using d As New Duihua()
            Jian(f, "txt2fenshu_KeyUp", f.txt2fenshu, Keys.Space)
            Return d.Xiaoxi
        End Using
    End Function

    ''' <summary>李四的 错误率 的前三段（主窗口启动时会在后面再加 20 个"无"）。</summary>
    Private Function Lisi() As String
        ' Take(3) drops everything after the third segment, so 4;2:1,无,无 plus the added 无 values
        ' returns 4;2:1,无,无.
        Return String.Join(",", Split(Cha("select 错误率 from 初三（1）班 where 姓名='李四'"), ",").Take(3))
    End Function

    Private Function Fen(ByVal n As TreeNode) As String
        ' The score is the text after the last space. With no space, InStrRev gives 0 and the
        ' whole text comes back.
        Return Mid(n.Text, InStrRev(n.Text, " ") + 1)
    End Function

    <Fact>
    Public Sub 题量设置_加大题小题删小题后保存分值()
        Dim f = Kai("无", "无")
        f.cmd1save1.PerformClick()
        Using d As New Duihua("abc", "2")
            f.cmdaddbig.PerformClick()
            Assert.Equal({"请输入数学！"}, d.Xiaoxi)
            f.cmdaddbig.PerformClick()
        End Using
        Using d As New Duihua("1", "3")
            f.TreeView1.SelectedNode = f.TreeView1.Nodes(1)
            f.cmdaddsmall.PerformClick()
            Assert.Equal({"输入必须大于2！"}, d.Xiaoxi)
            f.cmdaddsmall.PerformClick()
        End Using
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(1).Nodes(0)
        f.cmd1del.PerformClick()
        ' Two small questions remain after one is deleted, and TreeView2 follows TreeView1's tree.
        Assert.Equal(2, f.TreeView1.Nodes(1).Nodes.Count)
        Assert.Equal(2, f.TreeView2.Nodes(1).Nodes.Count)
        f.cmd1save1.PerformClick()
        ' In 分值, big questions are split by commas and a big question's small ones by semicolons,
        ' so 0,0;0 is one big question at 0, then one with two small ones at 0.
        Assert.Equal("0,0;0", Cha("select 分值 from kaoshiname where 考试名称='期中'"))
        Assert.Equal(",;", Cha("select 各题备注 from kaoshiname where 考试名称='期中'"))
        ' 只剩两个小题时再删，两个都去掉，大题留第一个小题的分值。
        f.cmd1save1.PerformClick()
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(1).Nodes(1)
        f.cmd1del.PerformClick()
        Assert.Equal(0, f.TreeView1.Nodes(1).Nodes.Count)
        ' TreeView3 follows TreeView1's tree as well.
        Assert.Equal(0, f.TreeView3.Nodes(1).Nodes.Count)
        f.cmd1save1.PerformClick()
        Assert.Equal("0,0", Cha("select 分值 from kaoshiname where 考试名称='期中'"))
        Guan(f)
    End Sub

    <Fact>
    Public Sub 各题分值和备注_存库_不是数或为负时提示()
        Dim f = Kai("0,0;0", ",;")
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0)
        Using d As New Duihua()
            f.txtfenshu.Text = "abc" : f.cmd1save2.PerformClick()
            f.txtfenshu.Text = "-1" : f.cmd1save2.PerformClick()
            Assert.Equal({"分数必须是数字！", "分数不能为负！"}, d.Xiaoxi)
        End Using
        f.txtfenshu.Text = "5" : f.txtexamone.Text = "定义,概念" : f.cmd1save2.PerformClick()
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(1).Nodes(1)
        f.txtfenshu.Text = "3" : f.cmd1save2.PerformClick()
        ' Setting Nodes(1).Nodes(1) to 3 gives 0;3, and its big question shows the sum 0+3 = 3.
        Assert.Equal("5,0;3", Cha("select 分值 from kaoshiname where 考试名称='期中'"))
        ' The ASCII comma in the note comes back full-width, because an ASCII comma separates
        ' questions in this column.
        Assert.Equal("定义，概念,;", Cha("select 各题备注 from kaoshiname where 考试名称='期中'"))
        Assert.Equal("3", Fen(f.TreeView1.Nodes(1)))
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0)
        Assert.Equal("定义，概念", f.txtexamone.Text)
        Guan(f)
    End Sub

    ' 每个学生的 错误率 按考试的 位置 分段；换考试后显示和保存的都是那次考试的一段。
    <Fact>
    Public Sub 学生得分_两次考试各记各的()
        Dim f = Kai("5,2;3", ",;")
        Assert.Equal("李四", f.listxuesheng.Text)
        ' Big question 1 is worth 5, so 6 is refused. 4 passes without a box, and the selection
        ' moves to the first small question of the next big one.
        Assert.Equal({"不能超过总分！"}, Dafen(f, f.TreeView2.Nodes(0), "6"))
        Assert.Empty(Dafen(f, f.TreeView2.Nodes(0), "4"))
        Assert.Same(f.TreeView2.Nodes(1).Nodes(0), f.TreeView2.SelectedNode)
        Dafen(f, f.TreeView2.Nodes(1).Nodes(0), "2")
        ' -2 on a small question worth 3 stores 1, the lost marks taken from the full mark, so big
        ' question 2 shows 2+1 = 3.
        Dafen(f, f.TreeView2.Nodes(1).Nodes(1), "-2")
        Assert.Equal("3", Fen(f.TreeView2.Nodes(1)))
        ' Student scores split exams by commas in 位置 order, big questions by semicolons and small
        ' ones by colons. 期末 is still 无.
        Assert.Equal("4;2:1,无,无", Lisi())
        f.listexam.SelectedIndex = 1
        Assert.Equal("0", Fen(f.TreeView2.Nodes(0)))
        Dafen(f, f.TreeView2.Nodes(0), "3")
        ' Only big question 1 is scored in 期末, so the unscored small ones are stored as 0:0 beside
        ' it.
        Assert.Equal("4;2:1,3;0:0,无", Lisi())
        f.listexam.SelectedIndex = 0
        Assert.Equal("4", Fen(f.TreeView2.Nodes(0)))
        Guan(f)
    End Sub

    ' 所选班级在这次考试里没有学生时，名单为空；换回来仍选原来的学生。
    <Fact>
    Public Sub 换考试_所选班级没有学生时名单为空()
        Dim f = Kai("5,2;3", ",;")
        Zhixing("delete from 期末 where 班级='初三（1）班'")
        f.listexam.SelectedIndex = 1
        Assert.Equal("共0人", f.lblstudentsum.Text)
        f.listexam.SelectedIndex = 0
        Assert.Equal("李四", f.listxuesheng.Text)
        Guan(f)
    End Sub

    ' 分科里有成绩表而没有班级时，照样打开，班级列表只有"所有班级"。
    <Fact>
    Public Sub 没有班级的分科_打开时列出考试()
        XinKu()
        Zhixing("create table 期中 as select * from chengjimodel; insert into kaoshiname values('期中',1,1,'',1,'','无','无','无')")
        frmmain = New main : frmmain.Show()
        Dim f As New frmerrorstat : f.Show()
        Assert.Equal({"期中"}, f.listexam.Items.Cast(Of String).ToArray())
        Assert.Equal({"所有班级"}, f.listbanji2.Items.Cast(Of String).ToArray())
        Guan(f)
    End Sub

    ' 分数比题量短（后来加了题）时，没分数的大题显示 0，不留上一个学生的分。
    <Fact>
    Public Sub 学生得分_分数少于题量时补0()
        ' 李四 has 5;2:3 for 期中. 张三's 4 has no second big question, so that question and its small
        ' ones must show 0, not 李四's values.
        Dim f = Kai("5,2;3", ",;", "5;2:3,无,无", "4,无,无")
        f.TabControl1.SelectedIndex = 1
        Assert.Equal("5", Fen(f.TreeView2.Nodes(1)))
        f.listxuesheng.SelectedIndex = 1
        Assert.Equal("0", Fen(f.TreeView2.Nodes(1)))
        Assert.Equal("0", Fen(f.TreeView2.Nodes(1).Nodes(1)))
        Assert.Contains("其余:   1题" & vbCrLf & "2", f.lblshowmessage.Text)
        Guan(f)
    End Sub

    ' 得分率 = 全班得分 / 该题（小题）分值 / 人数，没分数的学生也算人数；所有班级是各班的平均。
    <Fact>
    Public Sub 刷新_各班和所有班级的得分率()
        ' 李四 and 王五 have full marks and 张三 has none. Class 1 gets 5/5/2 = 0.50 per question, class
        ' 2 gets 1.00, and all classes get (0.50+1.00)/2 = 0.75, stored in that order.
        Dim f = Kai("5,2;3", ",;", "5;2:3,无,无", "无,无,无", "5;2:3,无,无")
        f.TabControl1.SelectedIndex = 2
        f.cmd3refresh.PerformClick()
        Assert.Equal("0.50;0.50:0.50,1.00;1.00:1.00,0.75;0.75:0.75", Cha("select 错误率 from kaoshiname where 考试名称='期中'"))
        ' This is class 1's first small question of big question 2: 2/2/2 = 50.00%.
        Assert.Equal("50.00%", Fen(f.TreeView3.Nodes(1).Nodes(0)))
        f.listbanji2.SelectedIndex = 2
        Assert.Equal("75.00%", Fen(f.TreeView3.Nodes(0)))
        Guan(f)
    End Sub
    <Fact>
    Public Sub 成绩表备注_保存后换考试再回来仍在_清空()
        Dim f = Kai("无", "无")
        f.listexam.SelectedIndex = 1
        f.txtexambackup.Text = "期末统考"
        f.cmdzuoyebeizhusave.PerformClick()
        ' 得分备注 is saved per exam, so 期中 shows an empty box and 期末 gets its note back on return.
        Assert.Equal("期末统考", Cha("select 得分备注 from kaoshiname where 考试名称='期末'"))
        f.listexam.SelectedIndex = 0
        Assert.Equal("", f.txtexambackup.Text)
        f.listexam.SelectedIndex = 1
        Assert.Equal("期末统考", f.txtexambackup.Text)
        ' Only the text box is checked after clearing, not the database.
        f.cmd1clear.PerformClick()
        Assert.Equal("", f.txtexambackup.Text)
        Guan(f)
    End Sub
End Class
