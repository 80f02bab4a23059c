' Manages subject groups (分科) held in table fenke, each with a numeric 标志, and assigns classes
' (table list) or score sheets (table kaoshiname) to a group through their 分科标志 column. Loading
' fills listfenke in 标志 order; changing the selected group or the radio buttons calls fresh, which
' fills listbanji with that group's members. Adding, deleting and renaming update listfenke and
' frmmain.listfenke by index, so both lists must hold the same names in the same order. A single
' OleDbCommand on the connection con serves every handler, each of which resets its text before
' running.
Imports System.Data.OleDb
Public Class fenke
    Private Sub fenke_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmmain.分科设置ToolStripMenuItem2.Enabled = True
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Shared by all handlers; each reader opened on it is closed before the command is given new
    ''' text.
    ''' </summary>
    Dim cmd As New OleDbCommand
    Private Sub fenke_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmd.Connection = con
        cmd.CommandType = CommandType.Text
        ' Ordering by 标志 puts a newly added group, which gets the highest flag, at the end, where
        ' the add handler also appends it to both lists.
        cmd.CommandText = "select 分科 from fenke order by 标志"
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        While dr.Read
            listfenke.Items.Add(dr(0))
        End While
        dr.Close()
        ' fenke must have at least one row here. No radio button is checked yet, so the
        ' SelectedIndexChanged this raises loads nothing; checking rdbbanji next fires
        ' CheckedChanged, which sets the label and calls fresh(1).
        listfenke.SelectedIndex = 0
        rdbbanji.Checked = True
    End Sub
    Private Sub listfenke_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listfenke.SelectedIndexChanged

        If rdbbanji.Checked Then
            fresh(1)
        ElseIf rdbkaoshiname.Checked Then
            fresh(2)
        End If
    End Sub
    Private Sub 新增分科ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 新增分科ToolStripMenuItem.Click
        Dim Name As String = InputBox("请输入新增加分科名称！", "新增分科")
        ' A cancelled InputBox returns an empty string, so cancel and whitespace-only input both
        ' end the handler here.
        If Trim(Name) = "" Then Exit Sub
        For i As Integer = 0 To listfenke.Items.Count - 1
            ' Name is not trimmed, so " A" and "A" count as different names.
            If Name = listfenke.Items(i) Then
                MsgBox("已存在该分科！", MsgBoxStyle.Exclamation, "提醒"): Exit Sub
            End If
        Next
        listfenke.Items.Add(Name)
        frmmain.listfenke.Items.Add(Name)
        cmd.Parameters.Clear()
        ' The new flag is one above the current maximum, e.g. flags 0, 1, 2 give 3; it is held in
        ' a Byte, so the value must stay within 0–255.
        cmd.CommandText = "select max(标志)+1 from fenke"
        Dim fenming As Byte = cmd.ExecuteScalar
        ' The flag is concatenated into the SQL and the name is bound to the positional ?, so
        ' fenke's columns must be in the order (分科, 标志).
        cmd.CommandText = "insert into fenke values(?," & fenming & ")"
        cmd.Parameters.AddWithValue("@fenke", Name)
        cmd.ExecuteNonQuery()


    End Sub
    Private Sub 删除分科ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 删除分科ToolStripMenuItem.Click
        If listfenke.Text <> "未分科" And listfenke.SelectedIndex <> -1 Then
            ' The same index is used to remove the entry from frmmain.listfenke.
            Dim fenming As Byte = listfenke.SelectedIndex
            cmd.Parameters.Clear()
            ' Classes and score sheets are moved to 分科标志 0 before the group row is deleted, because
            ' the subquery finds the group's 标志 by name and needs the row to still exist.
            cmd.CommandText = "update list set 分科标志=0 where 分科标志=(select 标志 from fenke where 分科=?)"
            ' This parameter is not cleared, so the kaoshiname update below reuses the same name
            ' binding.
            cmd.Parameters.AddWithValue("@fenke", listfenke.Text)
            cmd.ExecuteNonQuery()
            cmd.CommandText = "update kaoshiname set 分科标志=0 where 分科标志=(select 标志 from fenke where 分科=?)"
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
            cmd.CommandText = "delete from fenke where  分科=?"
            cmd.Parameters.AddWithValue("@fenke", listfenke.Text)
            cmd.ExecuteNonQuery()
            listfenke.Items.RemoveAt(fenming)
            ' frmmain's selection is changed only when it was on the deleted entry. Either way the
            ' selection moves to the item now at the same index, or to the previous one if the
            ' last was removed: deleting index 3 of 4 leaves 3 items, so index 2 is selected.
            If frmmain.listfenke.SelectedIndex <> fenming Then
                frmmain.listfenke.Items.RemoveAt(fenming)
                If fenming <= listfenke.Items.Count - 1 Then
                    listfenke.SelectedIndex = fenming
                Else
                    listfenke.SelectedIndex = fenming - 1
                End If
            Else
                frmmain.listfenke.Items.RemoveAt(fenming)
                If fenming <= listfenke.Items.Count - 1 Then
                    listfenke.SelectedIndex = fenming
                    frmmain.listfenke.SelectedIndex = fenming
                Else
                    listfenke.SelectedIndex = fenming - 1
                    frmmain.listfenke.SelectedIndex = fenming - 1
                End If
            End If
        End If
    End Sub
    Private Sub 重命名ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 重命名ToolStripMenuItem.Click
        If listfenke.Text <> "未分科" And listfenke.SelectedIndex <> -1 Then
            Dim Name As String = InputBox("请输入新的分科名称！", "重命名", listfenke.Text)
            If Trim(Name) <> "" Then
                For i As Integer = 0 To listfenke.Items.Count - 1
                    ' Skipping the selected index lets the name be kept unchanged without the
                    ' duplicate warning.
                    If Name = listfenke.Items(i) And i <> listfenke.SelectedIndex Then
                        MsgBox("已存在该分科！", MsgBoxStyle.Exclamation, "提醒"): Exit Sub
                    End If
                Next
                cmd.Parameters.Clear()
                cmd.CommandText = "update fenke set 分科=? where 分科=?"
                cmd.Parameters.AddWithValue("@newname", Name)
                cmd.Parameters.AddWithValue("@oldname", listfenke.Text)
                cmd.ExecuteNonQuery()
                listfenke.Items(listfenke.SelectedIndex) = Name
                frmmain.listfenke.Items(listfenke.SelectedIndex) = Name
            End If
        End If

    End Sub
    Private Sub ContextMenuStrip2_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip2.Opening
        ' Rebuilds the first menu item's submenu with every group except the selected one; each
        ' entry's click runs Menudy_Click.
        Dim t As ToolStripMenuItem = ContextMenuStrip2.Items(0)
        t.DropDownItems.Clear()
        For i As Integer = 0 To listfenke.Items.Count - 1
            If i <> listfenke.SelectedIndex Then
                t.DropDownItems.Add(listfenke.Items(i), Nothing, AddressOf Menudy_Click)
            End If

        Next
    End Sub
    Private Sub Menudy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmd.Parameters.Clear()
        ' The target group's flag is found by the clicked entry's text, which relies on group
        ' names being unique, as the add and rename checks keep them.
        cmd.CommandText = "select 标志 from fenke where 分科=?"
        cmd.Parameters.AddWithValue("@fenke", sender.text)
        Dim fenming As Byte = cmd.ExecuteScalar
        If rdbbanji.Checked Then
            ' Every selected item is moved to the chosen group; the refresh afterwards drops them
            ' from the current group's view.
            For Each x In listbanji.SelectedIndices
                cmd.Parameters.Clear()
                cmd.CommandText = "update list set 分科标志=" & fenming & " where 表名=?"
                cmd.Parameters.AddWithValue("@biaoming", listbanji.Items(x))
                cmd.ExecuteNonQuery()
            Next
            fresh(1)
        ElseIf rdbkaoshiname.Checked Then
            For Each x In listbanji.SelectedIndices
                cmd.Parameters.Clear()
                cmd.CommandText = "update kaoshiname set 分科标志=" & fenming & " where 考试名称=?"
                cmd.Parameters.AddWithValue("@kaoshi", listbanji.Items(x))
                cmd.ExecuteNonQuery()
            Next
            fresh(2)
        End If
    End Sub
    Private Sub rdbbanji_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbbanji.CheckedChanged, rdbkaoshiname.CheckedChanged
        If rdbbanji.Checked Then
            Label2.Text = "《班级》列表" : fresh(1)
        ElseIf rdbkaoshiname.Checked Then
            Label2.Text = "《成绩表》列表" : fresh(2)
        End If
    End Sub
    ''' <summary>
    ''' k = 1 lists classes, k = 2 lists score sheets; with no group selected nothing changes, and
    ''' any other k only clears listbanji.
    ''' </summary>
    Private Sub fresh(ByVal k As Byte)
        If listfenke.SelectedIndex <> -1 Then
            listbanji.Items.Clear()
            Select Case k
                Case 1
                    cmd.Parameters.Clear()
                    ' The subquery resolves the group's flag by name, so its members are found
                    ' without knowing the flag.
                    cmd.CommandText = "select 表名 from list where 分科标志=(select 标志 from fenke where 分科=?)"
                    cmd.Parameters.AddWithValue("@fenke", listfenke.Text)
                    Dim dr As OleDbDataReader = cmd.ExecuteReader
                    While dr.Read
                        listbanji.Items.Add(dr(0))
                    End While
                    dr.Close()
                Case 2
                    cmd.Parameters.Clear()
                    cmd.CommandText = "select 考试名称 from kaoshiname where 分科标志=(select 标志 from fenke where 分科=?)"
                    cmd.Parameters.AddWithValue("@fenke", listfenke.Text)
                    Dim dr As OleDbDataReader = cmd.ExecuteReader
                    While dr.Read
                        listbanji.Items.Add(dr(0))
                    End While
                    dr.Close()
            End Select
        End If
    End Sub
End Class
