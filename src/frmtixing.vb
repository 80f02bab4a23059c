''' <summary>
''' 提醒窗口。tixingflag 为 1 时是上课提醒，显示 tixingstr；为 2 时是定时任务，按 taskabout 中的动作执行。
''' 主窗口在 New 之后才设置 tixingflag，所以在 Load 中读取。每次提醒新开一个窗口，各自关闭。
''' </summary>
Public Class frmtixing
    Private Sub frmtixing_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The globals are read once while Load runs inside Show. A later reminder that overwrites
        ' tixingstr or taskabout does not change a form that is already open.
        Select Case tixingflag
            Case 1
                ' 节次时间、节次名称、班级各占一行
                lbltixing.Text = tixingstr
                If mp3tixing = 1 Then
                    wmp1.URL = shengyindizhi
                    wmp1.Ctlcontrols.play()
                End If
            Case 2
                ' 动作为"文字提醒;内容[;声音文件]"，或"关    机"、"重新启动"、"注    销"；内容中的";"存为 ChrW(1)
                Dim str() As String = Split(taskabout, ";")
                lbltixing.Text = str(0)
                Select Case str(0)
                    Case "文字提醒"
                        ' When the action is 文字提醒 with no ";" after it, str(1) does not exist and
                        ' Load throws.
                        lbltixing.Text = Replace(str(1), ChrW(1), ";")
                        If str.Length > 2 Then
                            wmp1.URL = str(2)
                            wmp1.Ctlcontrols.play()
                        End If
                    Case "关    机"
                        main.PowerOff()
                    Case "重新启动"
                        main.Reboot()
                    Case "注    销"
                        main.LogoOff()
                End Select
        End Select
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub
End Class
