' 生成万年历（wannianli）读的 lunarInfo_txt.txt：1900 至 2050 年每年一行 "<年>Y<数>"。
' 数的第 0—3 位是闰哪个月（0 为无闰月），第 15 位到第 4 位依次是正月到十二月的大小，第 16 位是
' 闰月的大小（置位为大月 30 天，否则小月 29 天）。
' 1901 年起由 System.Globalization.ChineseLunisolarCalendar 算出。它从 1901 年春节（1901-02-19）
' 才有数，1900 年用已知的数：春节 1900-01-31，闰八月（小），正月到十二月
' 小大小小大小大大大大小大；并核对它的总天数正好到 1901 年春节。
' 用法：mono lunarinfo.exe [输出文件]   默认写到当前目录的 lunarInfo_txt.txt。
Imports System.Globalization
Imports System.IO

Module Nongli
    Sub Main(ByVal args() As String)
        Dim wenjian As String = If(args.Length > 0, args(0), "lunarInfo_txt.txt")
        Dim li As New ChineseLunisolarCalendar
        Dim hang As New List(Of String)

        '1900 年：已知的月大小和闰月
        Dim daxiao1900() As Integer = {29, 30, 29, 29, 30, 29, 30, 30, 30, 30, 29, 30}
        Dim run1900 As Integer = 8, rundays1900 As Integer = 29
        ' For 1900 this gives leap month 8 in the low bits, a small leap month, and big months 2,
        ' 5, 7, 8, 9, 10 and 12, written as "1900Y19416".
        Dim shu As Long = run1900 Or If(rundays1900 = 30, &H10000, 0)
        For m As Integer = 1 To 12
            If daxiao1900(m - 1) = 30 Then shu = shu Or (&H10000 >> m)
        Next
        ' A 13-month total that does not end exactly on the 1901 Spring Festival would mean the
        ' table for 1900 is wrong.
        If daxiao1900.Sum() + rundays1900 <> (li.ToDateTime(1901, 1, 1, 0, 0, 0, 0) - New DateTime(1900, 1, 31)).Days Then
            Throw New Exception("1900 年的天数和 1901 年春节对不上")
        End If
        hang.Add("1900Y" & shu)

        For y As Integer = 1901 To 2050
            '历法里一年有 12 或 13 个月；GetLeapMonth 给出闰月是这年的第几个月（闰二月为 3），0 为无闰月
            Dim run As Integer = li.GetLeapMonth(y)
            ' A leap second month is reported as 3, so the value is reduced by one to store 2 in
            ' the low bits.
            shu = If(run > 0, run - 1, 0)
            Dim yueshu As Integer = li.GetMonthsInYear(y)
            For i As Integer = 1 To yueshu
                Dim da As Boolean = li.GetDaysInMonth(y, i) = 30
                If i = run Then
                    If da Then shu = shu Or &H10000
                ElseIf da Then
                    ' Months after the leap month move back one position; with run=3, i=4 is the
                    ' third month and sets 0x2000.
                    Dim m As Integer = If(run > 0 AndAlso i > run, i - 1, i)
                    shu = shu Or (&H10000 >> m)
                End If
            Next
            hang.Add(y & "Y" & shu)
        Next
        File.WriteAllLines(wenjian, hang)
    End Sub
End Module
