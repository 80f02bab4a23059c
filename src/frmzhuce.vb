Imports System.Data.OleDb

Public Class frmzhuce

    Private Sub frmzhuce_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblming.Text = Application.ProductName
        lblbanben.Text = "版本：" & Application.ProductVersion
        ' The machine code is shown in a text box so the user can copy it and send it off.
        txtjiqima.Text = jiqima()
        zhuangtai()
    End Sub

    '显示注册状态
    Private Sub zhuangtai()
        If jy() = 0 Then
            lblzhuangtai.Text = "未注册"
        Else
            lblzhuangtai.Text = "已注册"
        End If
    End Sub

    Private Sub cmdzhuce_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdzhuce.Click
        Dim cmd As New OleDbCommand("update zhuce set 注册码=?", con)
        ' The update has no WHERE clause, so every row of zhuce receives the trimmed code.
        cmd.Parameters.AddWithValue("?", Trim(txtzhucema.Text))
        cmd.ExecuteNonQuery()
        '重新检验，按注册与否锁定或放开主窗口
        frmmain.jianyansub()
        zhuangtai()
        If jy() = 0 Then
            MsgBox("注册码错误！", MsgBoxStyle.Exclamation, "提醒")
        Else
            MsgBox("注册成功！", MsgBoxStyle.Information, "提醒")
        End If
    End Sub

    Private Sub frmzhuce_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmmain.关于及注册ToolStripMenuItem.Enabled = True
    End Sub
End Class
