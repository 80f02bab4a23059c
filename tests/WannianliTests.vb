Imports System.IO

''' <summary>万年历：农历月日、闰月、节日（src/data 的 lunarInfo_txt.txt、solarFestival_txt.txt）和设为桌面。</summary>
Public Class WannianliTests
    Implements IDisposable
    ''' <summary>
    ''' Each test instance gets a new wannianli form; the constructor shows it and Dispose disposes
    ''' it.
    ''' </summary>
    Private ReadOnly f As New wannianli

    Public Sub New()
        f.Show()
    End Sub

    ''' <summary>翻到 y 年 m 月，返回 d 日格子下面的农历（或节日）文字。</summary>
    Private Function Nongli(ByVal y As Integer, ByVal m As Integer, ByVal d As Integer) As String
        ' The year index counts from 1900, so 2024 is index 124; the month index counts from 0.
        f.comyear.SelectedIndex = y - 1900
        f.commonth.SelectedIndex = m - 1
        ' Cells are numbered from the first weekday slot. 2024-02-01 is a Thursday (DayOfWeek 4),
        ' so day 10 reads lbloldli13.
        Return f.pnl1.Controls("lbloldli" & (d + CInt(New DateTime(y, m, 1).DayOfWeek) - 1)).Text
    End Function

    ''' <summary>翻到的月里 d 日的说明（鼠标移到日期上时显示的那段）。</summary>
    Private Function Shuoming(ByVal d As Integer) As String
        ' everydaydata is a private array read through Ziduan and indexed by the day number
        ' itself.
        Return CType(Ziduan(f, "everydaydata"), String())(d)
    End Function

    <Fact>
    Public Sub 二零二四年春节是二月十日()
        Assert.Equal("三十", Nongli(2024, 2, 9))
        ' The first day of a lunar month shows the month name instead of 初一.
        Assert.Equal("一月", Nongli(2024, 2, 10))
        Assert.Equal("初二", Nongli(2024, 2, 11))
        Assert.Contains("农历2024年1月1日", Shuoming(10))
        Assert.Equal("十五", Nongli(2024, 9, 17))   '中秋
        Assert.Equal("二十", Nongli(2024, 2, 29))
    End Sub

    <Fact>
    Public Sub 二零二三年闰二月()
        ' leapMonth is private, so it is called through Diaoyong; for 2023 it returns 2.
        Assert.Equal(2, CInt(Diaoyong(f, "leapMonth", 2023)))
        Assert.Equal("闰二月", Nongli(2023, 3, 22))
        Assert.Contains("农历2023年闰2月1日", Shuoming(22))
        Nongli(2023, 4, 20)
        Assert.Contains("农历2023年3月1日", Shuoming(20))
    End Sub

    <Fact>
    Public Sub 节气和它的时刻()
        Assert.Equal("大雪", Nongli(2024, 12, 6))
        ' feastdata, indexed by day, holds the solar term together with its hour and minute.
        Assert.StartsWith("大雪(21时44分)", CType(Ziduan(f, "feastdata"), String())(6))
    End Sub

    <Fact>
    Public Sub 节日显示在当天()
        Assert.Equal("元旦", Nongli(2024, 1, 1))
        Assert.Equal("国庆节", Nongli(2024, 10, 1))
        ' On a day without a festival, the lunar day is shown.
        Assert.Equal("初二", Nongli(2024, 1, 12))
    End Sub

    <Fact>
    Public Sub 上一月下一月跨年_到年份两头不动()
        Nongli(2026, 1, 1)
        f.cmdmonthup.PerformClick()
        Assert.Equal("2025年12月", f.comyear.Text & "年" & f.commonth.Text & "月")
        f.cmdmonthdown.PerformClick()
        Assert.Equal("2026年1月", f.comyear.Text & "年" & f.commonth.Text & "月")
        Nongli(1900, 1, 1)
        f.cmdmonthup.PerformClick()
        ' 1900 is the first year, so going back from its January does not move.
        Assert.Equal("1900年1月", f.comyear.Text & "年" & f.commonth.Text & "月")
        f.comyear.SelectedIndex = f.comyear.Items.Count - 1
        f.commonth.SelectedIndex = 11
        f.cmdmonthdown.PerformClick()
        Assert.Equal(f.comyear.Items.Count - 1, f.comyear.SelectedIndex)
        Assert.Equal(11, f.commonth.SelectedIndex)
    End Sub

    <Fact>
    Public Sub 设为桌面写出位图()
        Dim bmp = Path.ChangeExtension(Application.ExecutablePath, ".bmp")
        ' Deleting any old file first makes the later check prove that this click wrote it.
        If File.Exists(bmp) Then File.Delete(bmp)
        Using d As New Duihua()
            f.cmdsetwallpaper.PerformClick()
            Assert.Empty(d.Xiaoxi)
        End Using
        Assert.True(File.Exists(bmp))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Dispose()
    End Sub
End Class
