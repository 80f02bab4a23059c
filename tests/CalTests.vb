''' <summary>计算器：在输入框输入算式，点“＝”，读回结果。</summary>
Public Class CalTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit builds a new instance for every test and disposes it afterwards, so each Fact gets a
    ''' fresh frmcal.
    ''' </summary>
    Private ReadOnly f As New frmcal

    Public Sub New()
        f.Show()
    End Sub

    ''' <summary>
    ''' The result is read from the same box the expression was typed into, so the equals button
    ''' must replace the expression with its value.
    ''' </summary>
    Private Function Suan(ByVal shi As String) As String
        f.txtcal.Text = shi
        f.cmddengyu.PerformClick()
        Return f.txtcal.Text
    End Function

    <Fact>
    Public Sub 算式函数和说明()
        Assert.Equal("7", Suan("1+2*3"))
        Assert.Equal("0.5", Suan("sin(30)"))   '打开时为角度制
        Assert.Equal("sin(30)", f.ListBox1.Items(0))
        Assert.Contains("[kmph->mps]", f.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub 比较右边和函数后面的项都算进去()
        ' This passes only if 1+1 is taken whole as the right side: 5>2 is true, which shows as
        ' -1, the numeric value of True in VB.
        Assert.Equal("-1", Suan("5>1+1"))
        f.InitKeywordList()
        f.Functions("f(x)") = "x^2"
        ' f(3)+1 = 9+1 = 10 checks that +1 is added after the call and not pulled into its
        ' argument.
        Assert.Equal("10", Suan("f(3)+1"))
    End Sub

    <Fact>
    Public Sub 变量先存后用()
        Assert.Equal("0", Suan("2*y+3"))   '没存过的变量：算式有错，结果为 0
        Assert.Equal("5", Suan("a=5"))
        Assert.Equal("10", Suan("a*2"))
        ' ans holds the last result, 10 from a*2, so this gives 20. pol(3,4) gives radius 5 and
        ' leaves θ = atan(4/3) ≈ 53.13 degrees.
        Assert.Equal("20", Suan("ans*2"))
        Assert.Equal("5", Suan("pol(3,4)"))
        Assert.Equal("53.13", Suan("round(θ,2)"))
    End Sub

    <Fact>
    Public Sub 速度换算以米每秒为准()
        ' Worked values: 36/3.6 = 10; 120/60 = 2; 60×1.609344 = 96.56064; 2 m/s×3600 = 7200 metres
        ' an hour; 0.6 km/min = 600 m/min = 10 m/s.
        Assert.Equal("10", Suan("36[kmph->mps]"))
        Assert.Equal("2", Suan("120[mpmin->mps]"))
        Assert.Equal("96.56064", Suan("60[miph->kmph]"))
        Assert.Equal("7200", Suan("2[mps->mph]"))
        Assert.Equal("2", Suan("7200[mph->mps]"))
        Assert.Equal("10", Suan("0.6[kmpmin->mps]"))
        Assert.Equal(0.3048, CDbl(Suan("3600[ftph->mps]")), 9)
    End Sub

    <Fact>
    Public Sub 小数点不随区域设置()
        Dim jiu = Threading.Thread.CurrentThread.CurrentCulture
        ' de-DE writes decimals with a comma, so this checks that 1.5 is still read with a point
        ' and that 2.5 is written with one.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Assert.Equal("2.5", Suan("1.5+1"))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = jiu
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Dispose()
    End Sub
End Class
