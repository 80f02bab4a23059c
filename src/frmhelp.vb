Imports System.Data.OleDb

Public Class frmhelp
    Dim cmd As New OleDbCommand
    Dim da As New OleDbDataAdapter
    Dim ds As New DataSet
    ''' <summary>
    ''' Stays 0 while Load sets the two check boxes from the database, because setting Checked
    ''' raises CheckedChanged; the handlers write nothing until this becomes 1.
    ''' </summary>
    Dim loadflag As Integer = 0


    Private Sub frmhelp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmd.Connection = con
        cmd.CommandType = CommandType.Text
        cmd.CommandText = "select * from userinfo"
        da.SelectCommand = cmd
        ' Caches the userinfo table; the credential change later reads and updates only its first
        ' row, using the first column as user name and the second as password.
        da.Fill(ds, "userinfo")
        loadflag = 0
        cmd.CommandText = "select 值 from shezhi where 项目='开机启动'"
        ' Only the exact value "是" checks the box; any other stored value leaves it unchecked.
        If cmd.ExecuteScalar = "是" Then
            chkziqi.Checked = True
        Else
            chkziqi.Checked = False
        End If

        cmd.CommandText = "select 值 from shezhi where 项目='自动登录'"
        If cmd.ExecuteScalar = "是" Then
            chkautologin.Checked = True
        Else
            chkautologin.Checked = False
        End If
        ' From here on, each toggle of either box is written straight back to the shezhi table.
        loadflag = 1
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim yh, mm As String
        yh = InputBox("请输入原来用户名", "输入旧用户名")
        mm = InputBox("请输入原来密码", "输入旧密码")
        ' Both the old name and the old password must match the cached row; a mismatch in either
        ' one rejects the change.
        If yh <> ds.Tables("userinfo").Rows(0).Item(0).ToString Or mm <> ds.Tables("userinfo").Rows(0).Item(1).ToString Then
            MsgBox("输入错误，请确认！", MsgBoxStyle.Information, "提醒")
        Else
            yh = InputBox("请输入新的用户名", "输入新用户名")
            mm = InputBox("请输入新的密码", "输入新密码")
            ' A cancelled or empty InputBox changes nothing.
            If yh = "" Or mm = "" Then Exit Sub
            MsgBox("密码修改成功！", MsgBoxStyle.Information, "提醒")
            ' OleDb parameters are positional, so the two AddWithValue calls must stay in the same
            ' order as the placeholders. With no WHERE clause, every userinfo row gets the new
            ' values.
            cmd.CommandText = "update userinfo set 用户名=?,密码=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", yh)
            cmd.Parameters.AddWithValue("?", mm)
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
            ' Updating the cached row lets a second change in the same session check against the
            ' new credentials without reloading.
            ds.Tables("userinfo").Rows(0).Item(0) = yh
            ds.Tables("userinfo").Rows(0).Item(1) = mm
        End If
    End Sub

    Private Sub cmdend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdend.Click

        Me.Close()

    End Sub


    Private Sub frmhelp_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Module2.frmmain.相关设置ToolStripMenuItem.Enabled = True
    End Sub

    Private Sub chkziqi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkziqi.CheckedChanged
        If loadflag = 1 Then
            If chkziqi.Checked = True Then
                On Error Resume Next
                ' Adds a value under the current user's Run key that points at this executable, so
                ' Windows starts it at logon. On Error Resume Next lets the database update run
                ' even if the registry write fails.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", "教师小助手", Application.ExecutablePath)
                cmd.CommandText = "update shezhi set 值='是' where 项目='开机启动'"
                cmd.ExecuteNonQuery()
            Else
                Dim hkcu As Microsoft.Win32.RegistryKey
                Dim runkey As Microsoft.Win32.RegistryKey
                hkcu = Microsoft.Win32.Registry.CurrentUser
                runkey = hkcu.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
                ' Placed after OpenSubKey, so a failed DeleteValue (for example, when no such
                ' value exists) still lets the setting be saved as "否".
                On Error Resume Next
                runkey.DeleteValue("教师小助手")
                hkcu.Close()
                runkey.Close()
                cmd.CommandText = "update shezhi set 值='否' where 项目='开机启动'"
                cmd.ExecuteNonQuery()
            End If
        End If
    End Sub


    Private Sub chkautologin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkautologin.CheckedChanged
        If loadflag = 1 Then
            If chkautologin.Checked = True Then
                cmd.CommandText = "update shezhi set 值='是' where 项目='自动登录'"
                cmd.ExecuteNonQuery()
            Else
                cmd.CommandText = "update shezhi set 值='否' where 项目='自动登录'"
                cmd.ExecuteNonQuery()
            End If
        End If
    End Sub
End Class
