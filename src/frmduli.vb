Public Class frmduli
    Private Sub frmduli_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tmpo As String()
        Dim i As Integer
        Dim blen As Integer
        tmpo = Split(bijiaobanji, ",")
        Me.Text = tmpo(tmpo.Length - 1)
        For i = 0 To tmpo.Length - 2
            listkaoshiname.Items.Add(tmpo(i))
        Next
        If zongfenflag = 1 Then
            grp1zongbiao.Visible = False
            grp1duobiao.Visible = True
            If jinname IsNot Nothing Then
                Dim j As Byte
                Dim flag As Boolean
                For i = jinname.Length - 1 To 0 Step -1
                    For j = 1 To Len(jinname(i))
                        flag = Asc(Mid(jinname(i), j, 1)) >= 0 And Asc(Mid(jinname(i), j, 1)) <= 255
                        If flag Then blen = blen + 1 Else blen = blen + 2
                    Next
                    list1jinbu.Items.Add(jinname(i) & Space(16 - blen) & jinmingci(i))
                    blen = 0
                Next
            End If
            lbl1jinbu.Text = "进步名单：" & list1jinbu.Items.Count & "名"
            If tuiname IsNot Nothing Then
                For i = tuiname.Length - 1 To 0 Step -1
                    Dim j As Byte
                    Dim flag As Boolean
                    For j = 1 To Len(tuiname(i))
                        flag = Asc(Mid(tuiname(i), j, 1)) >= 0 And Asc(Mid(tuiname(i), j, 1)) <= 255
                        If flag Then blen = blen + 1 Else blen = blen + 2
                    Next
                    list1tuibu.Items.Add(tuiname(i) & Space(16 - blen) & tuimingci(i))
                    blen = 0
                Next
            End If
            lbl1tuibu.Text = "退步名单：" & list1tuibu.Items.Count & "名"
            If baochiname IsNot Nothing Then
                For i = 0 To baochiname.Length - 1
                    list1baochi.Items.Add(baochiname(i))
                Next
            End If
            lbl1baochi.Text = "保持名单：" & list1baochi.Items.Count & "名"
            If weichadaoname IsNot Nothing Then
                For i = 0 To weichadaoname.Length - 1
                    list1weichadao.Items.Add(weichadaoname(i))
                Next
            End If
            lbl1weichadao.Text = "未查到名单：" & list1weichadao.Items.Count & "名"
        Else
            grp1zongbiao.Visible = True
            grp1duobiao.Visible = False
            For i = 0 To zongname.Length - 1
                list1zongbiao.Items.Add(zongname(i))
            Next
            lbl1zongbiao.Text = "总名单：" & list1zongbiao.Items.Count & "名"
        End If
    End Sub
End Class
