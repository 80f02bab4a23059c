' Compares the current subject's row counts against fixed limits to lock or unlock menus and
' checkboxes, and enables export only from jy(). When ds's "list" table has entries, it then
' appends 20 more units to string columns in every listed table whenever a stored length comes
' within 20 of the matching row count. State is shared with the rest of main through cmd, ds,
' bytefenke, bzzc and the counters zuoye, kaoshi and kaoshi2. cmd must already have an open
' connection.
Imports System.Data.OleDb
Partial Public Class main
    Inherits System.Windows.Forms.Form

#Region "简易清单函数"
    ''' <summary>
    '''简易清单函数
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub jianyansub()
        cmd.CommandText = "select count(*) from zuoyelist where 分科标志=" & bytefenke '查询作业表清单数量
        Dim zuoyelistnum As Integer = cmd.ExecuteScalar
        Dim kaoshilistnum As Integer
        Dim zhishiliatnum As Integer
        Dim kaoshiname As Byte
        Dim i, j, k, L As Byte
        cmd.CommandText = "select count(*) from kaoshilist where 分科标志=" & bytefenke '查询试卷表清单数量
        kaoshilistnum = cmd.ExecuteScalar
        cmd.CommandText = "select count(*) from zhishilist where 分科标志=" & bytefenke '查询错误率表清单数量
        zhishiliatnum = cmd.ExecuteScalar
        cmd.CommandText = "select count(*) from kaoshiname" '试卷名表清单数量
        kaoshiname = cmd.ExecuteScalar
        cmd.CommandText = "select * from zhuce" '读取注册标志
        ' ExecuteScalar returns the first column of the first row, so an empty zhuce table makes
        ' ToString fail on Nothing.
        bzzc = cmd.ExecuteScalar.ToString
        ' Or does not short-circuit, so every count is tested; for example, 12 rows in zuoyelist
        ' with jy() returning 0 locks the menus and clears both checkboxes.
        If (zuoyelistnum >= 12 Or kaoshilistnum >= 6 Or zhishiliatnum >= 25 Or kaoshiname >= 6) And jy() = 0 Then '在无简易清单的情况下如果有超过限制的清单则锁定软件，并出现注册提示
            lblzhucetixing.Visible = True
            功能ToolStripMenuItem.Enabled = False
            数据管理ToolStripMenuItem.Enabled = False
            chktixing.Checked = False : chktixing.Enabled = False : chktishi.Checked = False : chktishi.Enabled = False
        Else
            lblzhucetixing.Visible = False : 功能ToolStripMenuItem.Enabled = True
            数据管理ToolStripMenuItem.Enabled = True : chktixing.Enabled = True : chktishi.Enabled = True
        End If
        If jy() = 0 Then '在无简易清单的情况下不能导出数据
            cmdoutput.Enabled = False
        Else
            cmdoutput.Enabled = True
        End If
        If ds.Tables("list").Rows.Count <> 0 Then '如果有简易清单
            ' Returning early on any empty table leaves the counters and the 平时问题记录 menu item in
            ' their previous state.
            For i = 0 To ds.Tables("list").Rows.Count - 1 '确保所选清单为实在清单，否则弹回，
                cmd.CommandText = "select count(*) from " & ds.Tables("list").Rows(i)(0)
                If cmd.ExecuteScalar = 0 Then Exit Sub
            Next
            ' Only the first listed table is measured, and its lengths are applied to all of them.
            cmd.CommandText = "select top 1 作业历史未完成 from " & ds.Tables("list").Rows(0)(0) '提取作业历史未完成的长度
            zuoye = Len(cmd.ExecuteScalar)
            cmd.CommandText = "select top 1 试卷历史有问题 from " & ds.Tables("list").Rows(0)(0)
            kaoshi = Len(cmd.ExecuteScalar)
            cmd.CommandText = "select top 1 错误率 from " & ds.Tables("list").Rows(0)(0)
            ' The value is counted by its commas plus one: "3,5,0" gives 5 - 3 + 1 = 3.
            kaoshi2 = Len(cmd.ExecuteScalar) - Len(Replace(cmd.ExecuteScalar, ",", "")) + 1 '提取错误率的知识点个数
            ' For example, zuoye 30 and 12 rows give 18 <= 20, so every table gets shis(20)
            ' appended and zuoye becomes 50.
            If (zuoye - zuoyelistnum) <= 20 Then '如果所添加的20次作业的记录在最新一次考试在之前则更新所有简易清单的此信息
                For i = 0 To ds.Tables("list").Rows.Count - 1
                    cmd.CommandText = "update " & ds.Tables("list").Rows(i)(0) & " set 作业历史未完成=作业历史未完成+'" & shis(20) & "',作业至今未完成=作业至今未完成+'" & shis(20) & "'"
                    cmd.ExecuteNonQuery()
                Next
                zuoye = zuoye + 20
            End If
            If (kaoshi - kaoshilistnum) <= 20 Then
                For j = 0 To ds.Tables("list").Rows.Count - 1
                    ' The 知识点 column is extended with wus(20) in the same step as the exam
                    ' columns.
                    cmd.CommandText = "update " & ds.Tables("list").Rows(j)(0) & " set 试卷历史有问题=试卷历史有问题+'" & shis(20) & "',试卷至今未处理=试卷至今未处理+'" & shis(20) & "',知识点=知识点+'" & wus(20) & "'"
                    cmd.ExecuteNonQuery()
                Next
                kaoshi = kaoshi + 20
            End If
            ' This margin is measured against the Byte count of the kaoshiname table.
            If (kaoshi2 - kaoshiname) <= 20 Then
                For L = 0 To ds.Tables("list").Rows.Count - 1
                    cmd.CommandText = "update " & ds.Tables("list").Rows(L)(0) & " set 错误率=错误率+'" & wus(20) & "'"
                    cmd.ExecuteNonQuery()
                Next
                kaoshi2 = kaoshi2 + 20
            End If
            平时问题记录ToolStripMenuItem.Enabled = True
        Else
            kaoshi = 50 : zuoye = 50 : kaoshi2 = 50 : 平时问题记录ToolStripMenuItem.Enabled = False '没有简易清单则将知识点和试卷计数强制设为初始值，因为没有初始值则无法生成表
        End If
    End Sub


#End Region

End Class
