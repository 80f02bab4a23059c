' Runs a Windows Forms perpetual calendar for 1900 to 2050 that shows each Gregorian day of a
' chosen month beside its lunar date, festival or solar term, and can paint the current month onto
' the desktop wallpaper. Load builds two grids of labels named by cell index, and Show_solarDays
' fills them. It asks Show_sumDays for the lunar date the day loop starts from, then advances that
' date one day at a time, using month lengths that solarMonthDays, leapDays, leapMonth and
' lYearDays read from lunarInfo_txt.txt. The lunar position lives in shared class fields that
' Show_sumDays sets and the day loop then advances, so Show_sumDays must run first. Text for each
' day is stored in everydaydata and feastdata for the MouseMove handler to show, and the year and
' month combo boxes trigger a redraw only after Load sets kg to 1.
Imports System.IO
Imports Microsoft.Win32
Imports System.Drawing.Imaging

Public Class wannianli
    ' 1900年至2050年农历万年历代码
#Region "变量"
    Dim str_Festival As String
    '农历闰月
    Dim Num_leapMonth As Integer
    ''' <summary>
    ''' True while the walked lunar month is the leap copy. While it is true, month length comes
    ''' from leapDays instead of solarMonthDays, and the tooltip text gets the 闰 prefix.
    ''' </summary>
    Dim leapMonth_Bool As Boolean
    ''' <summary>
    ''' Lunar year, month and 1-based day of the cell being filled. Show_sumDays sets the start
    ''' values and the day loop in Show_solarDays advances them; a year can roll to the next one
    ''' mid-month.
    ''' </summary>
    Dim Num_solarYear As Integer
    Dim Num_solarMonth As Integer
    Dim Num_solarDays As Integer
    ''' <summary>
    ''' Scratch text fields that are overwritten for each day, so they carry no meaning between
    ''' calls.
    ''' </summary>
    Dim str_solarYear As String
    Dim str_solarMonth As String
    Dim str_solarDays As String
    ''' <summary>
    ''' Every GetiTermDay call writes these, so a reader must take them straight after the call
    ''' whose time it wants.
    ''' </summary>
    Dim myHour As Integer, myMinute As Integer
    '一天的数据
    Dim everydaydata(31) As String
    ''' <summary>
    ''' Festival text for each day, with solar term lines and their times added in front for the two
    ''' term days of the month.
    ''' </summary>
    Dim feastdata(31) As String
#End Region
#Region "设置桌面背景"
    ''' <summary>
    ''' Win32 SystemParametersInfo, declared with Auto charset so the wallpaper path is marshalled
    ''' as a string.
    ''' </summary>
    Private Declare Auto Function SystemParametersInfo Lib "user32.dll" Alias "SystemParametersInfo" (ByVal uAction As Integer, ByVal uParam As Integer, ByVal lpvParam As String, ByVal fuWinIni As Integer) As Int32
    ''' <summary>
    ''' Action code that sets the desktop wallpaper from the path passed in lpvParam.
    ''' </summary>
    Private Const SPI_SETDESKWALLPAPER = 20
    ''' <summary>
    ''' Flag that writes the new setting to the user profile; it is combined with the broadcast flag
    ''' below.
    ''' </summary>
    Private Const SPIF_UPDATEINIFILE = &H1
    ''' <summary>
    ''' Flag that broadcasts the setting change to other windows.
    ''' </summary>
    Private Const SPIF_SENDWININICHANGE = &H2
#End Region

    ''' <summary>
    ''' Gate for the combo box handlers: 0 while Load and its startup selection run, so they do not
    ''' redraw; 1 afterwards.
    ''' </summary>
    Dim kg As Byte
    '********************************
    '*** 窗体初始化
    '********************************
    Private Sub wannianli_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated

        '*** 设置各控件的背景色
        Label4.ForeColor = Color.Red
        Label5.ForeColor = Color.Blue
        Label6.ForeColor = Color.Blue
        Label7.ForeColor = Color.Blue
        Label8.ForeColor = Color.Blue
        Label9.ForeColor = Color.Blue
        Label10.ForeColor = Color.Blue
        ' The loops below reach every grid label as well, so each activation also replaces the
        ' cyan back colour Show_solarDays gives today's cell.
        pnl1.BackColor = BackColor
        comyear.BackColor = BackColor
        commonth.BackColor = BackColor
        For Each ctl As Control In pnl1.Controls
            ctl.BackColor = BackColor
        Next
        For Each ctl As Control In Panel2.Controls
            ctl.BackColor = BackColor
        Next
    End Sub
    Private Sub wannianli_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load


        '*** 初始化界面
        '***************
        '***************
        '*** 设置按钮的状态
        If Now.Year = 1900 And Now.Month = 1 Then
            cmdmonthup.Enabled = False
        ElseIf Now.Year = 2050 And Now.Month = 12 Then
            cmdmonthdown.Enabled = False
        Else
            cmdmonthup.Enabled = True
            cmdmonthdown.Enabled = True
        End If
        If Now.Year = 1900 Then
            cmdyearup.Enabled = True
        ElseIf Now.Year = 2050 Then
            cmdyeardown.Enabled = False
        Else
            cmdyeardown.Enabled = True
            cmdyearup.Enabled = True
        End If
        '*** 动态创建新历各标签
        Dim i1 As Integer, j1 As Integer, mydays As Integer
        ' Cell k sits at column k mod 7 and row k \ 7, counted from the designer label lblnewli0.
        ' Example: k = 8 gives i1 = 15 mod 7 = 1 and j1 = Int(8/7) = 1, so the label is 83 px
        ' right of and 69 px below lblnewli0. k = 7 gives column 0, row 1.
        For mydays = 1 To 41
            i1 = (mydays + 7) Mod 7
            j1 = Int(mydays / 7)
            Dim myli As System.Windows.Forms.Label = New System.Windows.Forms.Label()
            pnl1.Controls.Add(myli)
            ' The name must stay "lblnewli" plus the cell index, because all other code looks
            ' labels up through pnl1.Controls by that string.
            myli.Name = "lblnewli" & mydays.ToString()
            myli.Width = 53
            myli.Height = 35
            myli.Left = lblnewli0.Left + i1 * 83
            myli.Top = lblnewli0.Top + j1 * 69
            myli.Font = lblnewli0.Font
            myli.TextAlign = ContentAlignment.MiddleCenter
            myli.Visible = True
        Next

        '*** 动态创建旧历各标签
        For mydays = 1 To 41
            ' Lunar labels use the same 83 by 69 pitch, offset from lbloldli0, so lunar cell k
            ' lies under Gregorian cell k.
            i1 = (mydays + 7) Mod 7
            j1 = Int(mydays / 7)
            Dim myli As System.Windows.Forms.Label = New System.Windows.Forms.Label()
            pnl1.Controls.Add(myli)
            myli.Name = "lbloldli" & mydays.ToString()
            myli.Width = 77
            myli.Height = 23
            myli.Left = lbloldli0.Left + i1 * 83
            myli.Top = lbloldli0.Top + j1 * 69
            myli.Font = lbloldli0.Font
            myli.TextAlign = ContentAlignment.MiddleCenter
            myli.Visible = True
        Next
        '*** 创建各新历标签的鼠标事件响应函数
        Dim mi As Integer, mj As Integer, mk As Integer
        ' Loops 0 to 41 so the designer label at cell 0 gets the handler too. It is wired to
        ' MouseMove, so the tooltip follows the pointer without a click.
        For mi = 0 To 41
            '事件发生时，调用 lblclick 函数，并使之处理对应控件的 MouseMove 事件
            AddHandler pnl1.Controls("lblnewli" & mi.ToString()).MouseMove, AddressOf lblclick
        Next
        '*** 载入组合框串以及它们的值
        Show_solarDays(Now.Year, Now.Month)
        For mj = 1900 To 2050
            comyear.Items.Add(mj.ToString())
        Next
        For mk = 1 To 12
            commonth.Items.Add(mk.ToString())
        Next
        ' Keeps the combo handlers from redrawing while the year and month are selected
        ' programmatically.
        kg = 0
        For mk = 0 To comyear.Items.Count - 1
            If comyear.Items(mk) = Now.Year.ToString() Then
                comyear.SelectedIndex = mk
                Exit For
            End If
        Next
        ' Month items are "1" to "12" in order, so the index is the month minus 1.
        commonth.SelectedIndex = Now.Month - 1
        kg = 1


    End Sub


    '********************************
    '*** 新历各标签鼠标事件函数
    '********************************
    Private Sub lblclick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)


        '*** 根据鼠标所在标签的位置得到标签的号码
        Dim i As Byte, j As Byte, k As Byte
        ' Turns the hovered label's position back into its cell using the 83 and 69 pitch from
        ' Load. Example: a label at X = 186, Y = 131 gives i = 166 \ 83 = 2 and j = 69 \ 69 = 1,
        ' so k = 1*7 + 2 = 9.
        i = (pnl1.Controls.Item(sender.name).Location.X - 20) \ 83
        j = (pnl1.Controls.Item(sender.name).Location.Y - 62) \ 69
        k = CByte((j * 7) + i)

        '*** 根据标签的号码得到各控件的显示位置
        If pnl1.Controls("lblnewli" & k.ToString()).Text <> "" Then
            ' Places the tooltip box: flush with the label in column 0, at a fixed 360 in column
            ' 6, and 64 px to the left otherwise, so it stays inside the panel.
            If i = 0 Then
                txt4.Left = pnl1.Controls.Item(sender.name).Location.X
            ElseIf i = 6 Then
                txt4.Left = 360
            Else
                txt4.Left = pnl1.Controls.Item(sender.name).Location.X - 64
            End If
            ' Row 5 is the last grid row, so the box opens above the label, 50 px higher when the
            ' festival box will be stacked under it.
            If j = 5 Then
                ' The label text is the day number, and it is converted to an Integer index here.
                If feastdata(pnl1.Controls("lblnewli" + k.ToString()).Text) <> "" Then
                    txt4.Top = pnl1.Controls.Item(sender.name).Location.Y - 120
                Else
                    txt4.Top = pnl1.Controls.Item(sender.name).Location.Y - 70
                End If
            Else
                txt4.Top = pnl1.Controls.Item(sender.name).Location.Y + 35
            End If
            If pnl1.Controls("lblnewli" & k.ToString()).Text <> "" Then
                ' Shows the text Show_solarDays stored for that day.
                txt4.Text = everydaydata(pnl1.Controls("lblnewli" & k.ToString()).Text)
                If feastdata(pnl1.Controls("lblnewli" & k.ToString()).Text) <> "" Then
                    txt6.Text = (feastdata(pnl1.Controls("lblnewli" & k.ToString()).Text))
                    ' Stacks the festival box directly under the day box, with the same left edge.
                    txt6.Top = txt4.Top + txt4.Height
                    txt6.Left = txt4.Left
                Else
                    ' With no festival, the box is moved to 1000,1000 and not made invisible.
                    txt6.Top = 1000
                    txt6.Left = 1000
                End If
            Else
                txt4.Top = 1000
                txt4.Left = 1000
            End If
        Else
            ' Empty cells lie outside the month, so both boxes are moved to 1000,1000.
            txt4.Top = 1000
            txt4.Left = 1000
            txt6.Top = 1000
            txt6.Left = 1000
        End If
    End Sub
    '**********************************************************
    '*** 显示新历日期和各标签对应的农历日期以及其他信息
    '**********************************************************
    ' 函数功能: 按新历年月显示对应的农历日期
    '  输入参数: y%-----新历年份
    '            m%-----新历月份
    '  输出参数: 无
    '**********************************************************
    Private Sub Show_solarDays(ByVal y As Integer, ByVal m As Integer)

        '*** 定义变量
        Dim ii As Byte, ji As Byte
        Dim cate1() As String, cate2() As String
        Dim ZI As Integer, chou As Integer, what As String
        Dim MC As Integer
        Dim everySolarYear As String,
            everySolarFestival As String, monthGanZhi As String
        Dim ziDay As Long, thisDay As Date, i As Byte
        Dim rq() As String, lunarMaxDay As Integer, firstday As Byte, maxday As Integer

        '***清空原有新历、农历数据
        For i = 0 To 41
            pnl1.Controls.Item("lblnewli" & i.ToString()).Text = ""
            pnl1.Controls.Item("lbloldli" & i.ToString()).Text = ""
        Next
        '*** 为变量赋值
        cate1 = Split("甲,乙,丙,丁,戊,己,庚,辛,壬,癸", ",")
        cate2 = Split("子,丑,寅,卯,辰,巳,午,未,申,酉,戌,亥", ",")

        Dim sheng12() As String = Split("鼠,牛,虎,兔,龙,蛇,马,羊,猴,鸡,狗,猪", ",")
        ' The 24 solar term names in year order, starting in January; for month m, term 2m-1 is
        ' rq(2m-2) and term 2m is rq(2m-1).
        rq = Split("小寒,大寒,立春,雨水,惊蛰,春分,清明,谷雨,立夏,小满,芒种,夏至,小暑,大暑,立秋,处暑,白露,秋分,寒露,霜降,立冬,小雪,大雪,冬至", ",")

        ' DayOfWeek gives 0 for Sunday to 6 for Saturday, which becomes the grid column of day 1.
        thisDay = DateTime.Parse(y & "-" & m & "-01")
        firstday = CByte(thisDay.DayOfWeek)
        ' Day 0 of the next month is the last day of month m. Example: y = 2024, m = 2 gives
        ' DateSerial(2024, 3, 0) = 29 Feb, so maxday = 29; m = 12 rolls into month 13, which is
        ' January of the next year.
        thisDay = DateSerial(y, m + 1, 0)
        '*** 计算此月的最后一天
        maxday = thisDay.Day
        ' January 1900 skips the lunar walk: labels 1 to 31 get their day number, placeholder
        ' lunar text and empty tooltip data.
        If y = 1900 And m = 1 Then
            '*** 1900年一月日期控制为空
            For i = 1 To 31
                ii = i + firstday - 1
                ji = ii Mod 7
                pnl1.Controls("lblnewli" & i.ToString()).Text = i
                If ji = 0 Then
                    pnl1.Controls("lblnewli" & i.ToString()).ForeColor = Color.Red
                End If
                If ji = 6 Then
                    pnl1.Controls("lblnewli" & i.ToString()).ForeColor = Color.Green
                End If
                pnl1.Controls("lbloldli" & i.ToString()).Text = "  NaN"

                everydaydata(i) = ""
                feastdata(i) = ""
            Next
        Else
            '***获得年闰月情况
            Show_sumDays(y, m)
            Num_solarDays = Num_solarDays
            '*** 获得农历日的多少(29或30)
            If leapMonth_Bool Then
                lunarMaxDay = leapDays(Num_solarYear)
            Else
                lunarMaxDay = solarMonthDays(Num_solarYear, Num_solarMonth)
            End If
            For i = 1 To maxday
                ' Day i goes into cell i + firstday - 1. Example: a month that starts on Wednesday
                ' (firstday 3) puts day 1 in cell 3 and day 5 in cell 7, and 7 mod 7 = 0 makes
                ' that cell a red Sunday.
                ii = CByte(i + firstday - 1)
                ji = CByte(ii Mod 7)
                '*** 用标签数组显示新历日期
                pnl1.Controls("lblnewli" & ii.ToString()).Text = i.ToString()
                ' Today's cell gets a cyan back colour; the others are reset, so a highlight from
                ' a previous month does not remain.
                If y = Now.Year And m = Now.Month And i = Now.Day Then
                    pnl1.Controls("lblnewli" & ii.ToString()).BackColor = Color.FromArgb(128, 255, 255)
                Else
                    pnl1.Controls("lblnewli" & ii.ToString()).BackColor = BackColor
                End If

                If ji = 0 Then
                    pnl1.Controls("lblnewli" & ii.ToString()).ForeColor = Color.Red
                End If
                If ji = 6 Then
                    '***周六为绿色
                    pnl1.Controls("lblnewli" & ii.ToString()).ForeColor = Color.FromArgb(0, 132, 66)
                End If

                '*** 计算新历节日
                everySolarFestival = solarFestival(m, i)
                ' Festival names of 1 to 4 characters are kept; longer ones are cut to 3
                ' characters plus "..". Example: a 6-character name becomes its first 3 characters
                ' followed by "..".
                If Len(everySolarFestival) = 3 Or Len(everySolarFestival) = 4 Then
                    everySolarFestival = everySolarFestival
                ElseIf Len(everySolarFestival) > 4 Then
                    everySolarFestival = Mid(everySolarFestival, 1, 3) & ".."
                End If
                '*** 计算下一天的农历日期
                If Num_solarDays <= lunarMaxDay Then
                    '***对农历小于最大日时的处理
                    If everySolarFestival <> "" Then
                        str_solarDays = switch_solarDays(CByte(Num_solarMonth), CByte(Num_solarDays))
                        ' Inside the month a festival name replaces the lunar day text, drawn in
                        ' blue.
                        pnl1.Controls("lbloldli" & ii.ToString()).Text = everySolarFestival
                        pnl1.Controls("lbloldli" & ii.ToString()).ForeColor = Color.Blue
                    Else
                        str_solarDays = switch_solarDays(CByte(Num_solarMonth), CByte(Num_solarDays))
                        ' switch_solarDays gives 初X, 十X, 廿X and so on; day 1 gives the month name
                        ' instead.
                        pnl1.Controls("lbloldli" & ii.ToString()).Text = str_solarDays
                        pnl1.Controls("lbloldli" & ii.ToString()).ForeColor = Color.Black
                    End If
                Else
                    '***对农历大于最大日时的处理
                    Num_solarDays = 1
                    ' The lunar month has run past lunarMaxDay, so the day restarts at 1. If the
                    ' month just ended is the year's leap month number and the leap copy has not
                    ' been shown yet, the same number repeats as the leap month. Otherwise the
                    ' month advances and wraps to 1 in the next lunar year.
                    str_solarDays = switch_solarDays(CByte(Num_solarMonth), CByte(Num_solarDays))
                    If Num_solarMonth = Num_leapMonth And Not leapMonth_Bool Then
                        Num_solarMonth = Num_solarMonth
                        ' switch_solarDays returns the month name with leading spaces for day 1,
                        ' so it is trimmed before the prefix. Example: leap month 4 shows 闰四月.
                        str_solarMonth = "闰" + Trim(switch_solarDays(CByte(Num_solarMonth), CByte(Num_solarDays)))
                        leapMonth_Bool = True
                        pnl1.Controls("lbloldli" & ii.ToString()).Text = Trim(str_solarMonth)
                        pnl1.Controls("lbloldli" & ii.ToString()).ForeColor = Color.Black
                    Else
                        ' Example: leaving lunar month 12 sets the month to 1 and increments
                        ' Num_solarYear, so later length lookups read the next lunar year.
                        Num_solarMonth = Num_solarMonth + 1
                        If Num_solarMonth > 12 Then
                            Num_solarMonth = 1
                            Num_solarYear = Num_solarYear + 1
                        End If
                        leapMonth_Bool = False
                        str_solarMonth = switch_solarDays(CByte(Num_solarMonth), CByte(Num_solarDays))
                        pnl1.Controls("lbloldli" & ii.ToString()).Text = Trim(str_solarMonth)
                        pnl1.Controls("lbloldli" & ii.ToString()).ForeColor = Color.Black
                    End If
                    ' A festival on the first day of a lunar month replaces the month name in the
                    ' cell.
                    If everySolarFestival <> "" Then
                        pnl1.Controls("lbloldli" & ii.ToString()).Text = Trim(everySolarFestival)
                        pnl1.Controls("lbloldli" & ii.ToString()).ForeColor = Color.Blue
                    End If
                End If
                ' Recomputed after any month change, so tomorrow's comparison uses the length of
                ' the month today belongs to.
                If leapMonth_Bool Then
                    lunarMaxDay = leapDays(Num_solarYear)
                Else
                    lunarMaxDay = solarMonthDays(Num_solarYear, Num_solarMonth)
                End If

                '*** 年月日
                everySolarYear = "   公历" & y & "年" & m & "月" & i & "日" & vbNewLine
                ' ji is 1 to 6 here, and switch_ChineseNum turns it into 一 to 六.
                If ji <> 0 Then
                    everySolarYear = everySolarYear & "        星期" & switch_ChineseNum(ji) & vbNewLine
                Else
                    everySolarYear = everySolarYear & "        星期日" & vbNewLine
                End If

                '***显示农历年

                str_solarYear = ""
                str_solarMonth = ""
                str_solarDays = ""
                ' The tooltip's lunar line uses Arabic digits, unlike the grid text.
                str_solarYear = Num_solarYear & "年"

                If leapMonth_Bool Then
                    str_solarMonth = "闰" & Num_solarMonth & "月"

                Else
                    str_solarMonth = Num_solarMonth & "月"

                End If

                everySolarYear = everySolarYear & "   农历" & str_solarYear & str_solarMonth & Num_solarDays & "日" & vbNewLine
                '*** 计算干支
                Dim solarYearZ As String
                Dim Yg As Integer, Yz As Integer
                '***年干支的计算如下：
                Select Case m
                    Case 1
                        Yg = (y - 5) Mod 10
                        Yz = (y - 5) Mod 12
                        solarYearZ = " " & cate1(Yg) & cate2(Yz) & "年 "
                    Case 2

                        If i < GetiTermDay(y, 3) Then
                            Yg = (y - 5) Mod 10
                            Yz = (y - 5) Mod 12
                            solarYearZ = " " & cate1(Yg) & cate2(Yz) & "年 "
                        Else
                            Yg = (y - 4) Mod 10
                            Yz = (y - 4) Mod 12
                            solarYearZ = " " & cate1(Yg) & cate2(Yz) & "年 "
                        End If
                    Case Else
                        Yg = (y - 4) Mod 10
                        Yz = (y - 4) Mod 12
                        solarYearZ = " " & cate1(Yg) & cate2(Yz) & "年 "
                End Select
                everySolarYear = everySolarYear & solarYearZ
                ' Counts months from January 1900. Example: 2024 March gives 124*12 + 3 = 1491.
                MC = (y - 1900) * 12 + m
                '***月干支的计算如下：
                If i < GetiTermDay(y, 2 * m - 1) Then
                    Yg = (MC + 1) Mod 10
                    Yz = (MC - 1) Mod 12
                    monthGanZhi = cate1(Yg) & cate2(Yz) & "月 "
                Else
                    Yg = (MC + 2) Mod 10
                    Yz = MC Mod 12
                    monthGanZhi = cate1(Yg) & cate2(Yz) & "月 "
                End If

                everySolarYear = everySolarYear & monthGanZhi
                '***日干支的计算如下：
                '***换算为天数
                ziDay = getDay_allDay(y, m, i)
                Yg = (ziDay + 10) Mod 10
                Yz = (ziDay + 10) Mod 12
                everySolarYear = everySolarYear & cate1(Yg) & cate2(Yz) & "日 "
                everydaydata(i) = everySolarYear
                ' Increments the lunar day here; the check at the top of the next iteration
                ' handles the month boundary.
                Num_solarDays = Num_solarDays + 1

                '*** 计算每天的节日
                feastdata(i) = solarFestival(m, i)
            Next
        End If
        '***显新历节气
        ZI = GetiTermDay(y, m * 2 - 1)
        ' The term's day goes through the same cell mapping as the dates. Example: term day 6 with
        ' firstday 3 is cell 8.
        pnl1.Controls("lbloldli" & (ZI + firstday - 1).ToString()).Text = Trim(rq(2 * m - 2))
        pnl1.Controls("lbloldli" & (ZI + firstday - 1).ToString()).ForeColor = Color.OrangeRed

        ' Uses the myHour and myMinute left by the call at the ZI assignment, so this line must
        ' stay before the chou call, which overwrites them.
        feastdata(ZI) = rq(2 * m - 2) & "(" & myHour & "时" & myMinute & "分)" & vbNewLine & feastdata(ZI)
        chou = GetiTermDay(y, m * 2)
        pnl1.Controls("lbloldli" & (chou + firstday - 1).ToString()).Text = Trim(rq(2 * m - 1))
        pnl1.Controls("lbloldli" & (chou + firstday - 1).ToString()).ForeColor = Color.OrangeRed
        feastdata(chou) = rq(2 * m - 1) & "(" & myHour & "时" & myMinute & "分)" & vbNewLine & feastdata(chou)
        '*** 计算生肖
        ii = (y - 4) Mod 10
        ji = (y - 4) Mod 12
        '***显示建国后的纪年
        Select Case y - 1900
            Case 0 To 8
                what = "光绪" & y - 1874 & "年  农历" & cate1(ii) & cate2(ji) & "年 " & "【" & sheng12(ji) & "年】"
            Case 9
                what = "宣统元年" & "  农历" & cate1(ii) & cate2(ji) & "年 " & "【" & sheng12(ji) & "年】"
            Case 10 To 11
                what = "宣统" & y - 1908 & "年  农历" & cate1(ii) & cate2(ji) & "年 " & "【" & sheng12(ji) & "年】"
            Case 12 To 48
                what = "建国前" & 1949 - y & "年  农历" & cate1(ii) & cate2(ji) & "年 " & "【" & sheng12(ji) & "年】"
            Case 49
                what = "建国元年" & "  农历" & cate1(ii) & cate2(ji) & "年 " & "【" & sheng12(ji) & "年】"
            Case Else
                what = "建国" & y - 1948 & "年  农历" & cate1(ii) & cate2(ji) & "年 " & "【" & sheng12(ji) & "年】"
        End Select
        lbljianguo.Text = what

    End Sub

#Region "调用函数"
    '*******************************************
    '*** 自己构建一个DateDiff
    '*** 为了能把1899-12-31到计算的日期全部换算
    '*** 为天数
    '*******************************************
    Private Function getDay_allDay(ByVal Y As Object, _
    ByVal m As Object, ByVal d As Object) As Long
        ' Counts whole days from 1900-01-01 to Y-m-d, so 1900-01-01 is 0; the early return gives
        ' the same 0 that the general path would.
        Dim Year_All As Long = 0
        Dim ii As Integer
        Dim sum As Integer = 0
        If Y = 1900 And m = 1 And d = 1 Then
            Return 0
        Else
            ' Adds the lengths of months 1 to m-1 of year Y, using day 0 of the next month, then
            ' adds d - 1. Example: 1900-03-01 gives 31 + 28 + 0 = 59.
            For ii = 1 To (m - 1)
                sum = sum + DateSerial(Y, ii + 1, 0).Day
            Next
            sum = sum + d - 1
            If Y >= 1901 Then
                ' Adds every full Gregorian year from 1900 to Y-1 with the 4/100/400 leap rule, so
                ' 1900 counts 365. Example: 1901-01-01 gives 365.
                For ii = Y - 1 To 1900 Step -1
                    If ii Mod 4 = 0 And ii Mod 100 <> 0 Or ii Mod 400 = 0 Then
                        Year_All = Year_All + 366
                    Else
                        Year_All = Year_All + 365
                    End If
                Next
                Year_All = Year_All + sum
            Else
                Year_All = sum
            End If
            Return Year_All
        End If
    End Function
    '*************************************************************
    '*** 根据新历年份和相对于年初的节气数计算具体的节气日
    '*** 主要用到“星元纪”历法
    '*************************************************************
    Private Function GetiTermDay(ByVal CurUnYear As Integer, ByVal iTerm As Integer) As Integer
        Dim sDay As Integer
        Dim D As Double
        Dim base
        Dim hour_minutes As Long
        ' iTerm 1 to 24 picks one of these 24 minute offsets; Split leaves the leading spaces, and
        ' the addition below converts each value to a number.
        base = Split("0, 21208, 42467, 63836, 85337, 107014, 128867, 150921, 173149, 195551, 218072, 240693, 263343, 285989, 308563, 331033, 353350, 375494, 397447, 419210, 440795, 462224, 483532, 504758", ",")
        ' D is in minutes, because the next line adds it with the "n" (minute) interval.
        D = 525948.766245 * (CurUnYear - 1900) + base(iTerm - 1)
        ' Only the day of the month is returned, so callers take the term to fall in the month
        ' they are drawing.
        sDay = DateAdd("n", D, CDate("1900-Jan-06 02:05:00")).Day
        hour_minutes = D + 8765
        ' Takes the minutes within a day, then splits them into hours and minutes. Example: if
        ' hour_minutes mod 1440 = 615, myHour = 10 and myMinute = 15.
        myHour = Int((hour_minutes Mod 1440) / 60)
        myMinute = (hour_minutes Mod 1440) Mod 60
        Return sDay
    End Function
    '将一个农历日期格式化输出
    '******************************************************************
    Private Function switch_solarDays(ByVal m As Byte, ByVal d As Byte) As String
        Dim str_solarDays As String
        ' Examples: d = 5 gives 初五, d = 10 gives 初十, d = 15 gives 十五, d = 23 gives 廿三. Day 1 gives
        ' the month name with two leading spaces. Any value outside 1 to 30 matches no case and
        ' returns Nothing.
        Select Case d
            Case 1
                str_solarDays = "  " & switch_ChineseNum(m) & "月"
            Case 2 To 10
                str_solarDays = "初" & switch_ChineseNum(d)

            Case 11 To 19
                str_solarDays = "十" & switch_ChineseNum(d - 10)
            Case 20
                str_solarDays = "二十"
            Case 21 To 29
                str_solarDays = "廿" & switch_ChineseNum(d - 20)
            Case 30
                str_solarDays = "三十"
        End Select
        Return str_solarDays
    End Function
    '*** 输出汉字的数字（农历）
    '******************************************************
    Private Function switch_ChineseNum(ByVal Nummber As Integer) As String
        Dim i As Integer
        Dim str_ChineseNum_Array(13) As String
        str_ChineseNum_Array(0) = "零"
        str_ChineseNum_Array(1) = "一"
        str_ChineseNum_Array(2) = "二"
        str_ChineseNum_Array(3) = "三"
        str_ChineseNum_Array(4) = "四"
        str_ChineseNum_Array(5) = "五"
        str_ChineseNum_Array(6) = "六"
        str_ChineseNum_Array(7) = "七"
        str_ChineseNum_Array(8) = "八"
        str_ChineseNum_Array(9) = "九"
        str_ChineseNum_Array(10) = "十"
        str_ChineseNum_Array(11) = "十一"
        str_ChineseNum_Array(12) = "十二"
        Dim str_ChineseNum As String
        ' Looks up 0 to 12; any other number leaves the result Nothing.
        For i = 0 To 12
            If i = Nummber Then
                str_ChineseNum = str_ChineseNum_Array(Nummber)
                Exit For
            End If
        Next
        Return str_ChineseNum
    End Function
    '*** 返回新历节日
    '*******************************************************
    Private Function solarFestival(ByVal m As Byte, ByVal d As Byte) As String
        ' Builds a four-digit MMDD key. Example: m = 10, d = 1 gives "1001".
        Dim sj As String = Format(m, "00") & Format(d, "00")
        Dim sj1 As String
        Dim file1 As String = Application.StartupPath & "\" & "solarFestival_txt.txt"

        ' Reads with the system default ANSI code page, so the festival file must be saved in that
        ' encoding.
        Dim sr As StreamReader = My.Computer.FileSystem.OpenTextFileReader(file1, System.Text.Encoding.Default)
        Dim str As String
        Do While sr.Peek >= 0
            str = sr.ReadLine
            ' Takes the first line that contains the key anywhere, reading from the start of the
            ' file each time.
            Dim pos As Long = InStr(1, str, sj)
            If pos <> 0 Then
                ' Returns the line from its seventh character on, after the key and one following
                ' character.
                sj1 = Mid(str, 7)
                sr.Close()
                Return sj1
            End If
        Loop
        ' No matching line gives an empty string, which callers treat as no festival.
        sj1 = ""
        sr.Close()
        Return sj1
    End Function
    '********************************************************************
    '*** 获得离基准日期1900年1月1日的天数
    '********************************************************************
    Private Sub Show_sumDays(ByVal y As Integer, ByVal m As Integer)
        Dim sumDays As Long
        Dim CountDays As Long
        Dim tmp As Object
        Dim i3 As Integer, j3 As Integer
        ' Days from 1900-01-01 to the first of month y/m, reduced by 29 before it is compared with
        ' the summed lunar year lengths.
        sumDays = DateDiff("d", DateTime.Parse("1900-01-01"), DateTime.Parse(y & "-" & m & "-01")) - 29
        ' January 1900 would make sumDays negative here; Show_solarDays sends that month down its
        ' own branch and never calls this for it.
        If y = 1900 Then
            CountDays = 0
        Else
            ' Sums the lunar year lengths from 1900 up to the year before y.
            For i3 = 1900 To y - 1
                CountDays = CountDays + lYearDays(i3)
            Next
        End If
        ' If the day count reaches past all lunar years up to y-1, the lunar year is y; otherwise
        ' it is y-1, and that year's length is added back so tmp becomes a 1-based day within it.
        If sumDays > CountDays Then
            tmp = sumDays - CountDays
            Num_solarYear = y
        Else

            Num_solarYear = y - 1
            tmp = sumDays - CountDays + lYearDays(Num_solarYear)
        End If
        ' In a leap year the months are walked as 1 to the leap month, then the leap copy, then
        ' the rest.
        Num_leapMonth = leapMonth(Num_solarYear)
        If Num_leapMonth <> 0 Then

            ' Subtracts month lengths while tmp still exceeds the month. Example: tmp = 45 with
            ' month 1 of 30 days leaves 15, and 15 fits in month 2, so the result is month 2, day
            ' 15.
            For j3 = 1 To Num_leapMonth
                If tmp - solarMonthDays(Num_solarYear, j3) > 0 Then
                    tmp = tmp - solarMonthDays(Num_solarYear, j3)
                Else
                    Num_solarMonth = j3
                    Num_solarDays = tmp
                    leapMonth_Bool = False
                    Return
                End If
            Next
            ' Checks the leap copy, whose length comes from leapDays; if tmp fits, the date is in
            ' the leap month.
            If tmp > leapDays(Num_solarYear) Then
                tmp = tmp - leapDays(Num_solarYear)
            Else
                Num_solarMonth = Num_leapMonth
                Num_solarDays = tmp
                leapMonth_Bool = True
                Return
            End If
            ' Continues with the months after the leap month, using the same subtract-or-stop
            ' rule.
            For j3 = Num_leapMonth + 1 To 12
                If tmp > solarMonthDays(Num_solarYear, j3) Then
                    tmp = tmp - solarMonthDays(Num_solarYear, j3)
                Else

                    Num_solarMonth = j3
                    Num_solarDays = tmp
                    leapMonth_Bool = False

                    Return
                End If
            Next
        Else

            ' A year without a leap month walks months 1 to 12 directly.
            For j3 = 1 To 12
                If tmp > solarMonthDays(Num_solarYear, j3) Then
                    tmp = tmp - solarMonthDays(Num_solarYear, j3)
                Else

                    Num_solarMonth = j3
                    Num_solarDays = tmp
                    leapMonth_Bool = False

                    Exit For
                End If
            Next

        End If
    End Sub
    '*********************************************************************
    '*** 函数功能：计算农历月是30还是29天
    '*** 输入参数：Y%-----新历年份
    '***           m%-----农历月份
    '*** 输出参数：返回为29或30天
    '*********************************************************************
    Private Function solarMonthDays(ByVal Y As Object, _
                                    ByVal m As Object) As Integer
        Dim Lunarinfo As Long
        Dim monthBit As Long

        ' Reopens lunarInfo_txt.txt on each call and scans it for the year's line.
        Dim file1 As String = Application.StartupPath & "\" & "lunarInfo_txt.txt"
        Dim sr As StreamReader = New StreamReader(file1)

        Dim str As String
        Do While sr.Peek >= 0
            ' The key is the year followed by "Y", and the first line containing it wins.
            Dim a As String = Y.ToString() & "Y"

            str = sr.ReadLine

            Dim pos As Long = InStr(str, a)

            If pos <> 0 Then
                ' The value starts at the sixth character, just after the four-digit year and "Y";
                ' if no line matches, Lunarinfo stays 0 and every month reads as 29 days.
                Lunarinfo = Mid(str, 6)

                sr.Close()

                Exit Do
            End If

        Loop
        ' Gives month 1 the bit 32768, month 2 16384, and so on down to month 12 at 16.
        monthBit = 65536 / 2 ^ m
        ' A set bit means a 30-day month, a clear bit 29.
        If Lunarinfo And monthBit Then
            Return 30
        Else
            Return 29
        End If

    End Function
    '***************************************************************************
    '*** 函数功能：计算农历某年的天数（包括闰月）
    '*** 输入参数：y%-----新历年份
    '*** 输出参数：返回为值
    '***************************************************************************
    Private Function lYearDays(ByVal y As Integer) As Integer
        Dim retnum As Long
        Dim sum As Long = 348
        ' Uses the same month bits and file lookup as solarMonthDays, and the same missing-year
        ' case.
        Dim monthBit As Long = 32768
        Dim Lunarinfo As Long
        Dim file1 As String = Application.StartupPath & "\" & "lunarInfo_txt.txt"
        Dim sr As StreamReader = New StreamReader(file1)
        Dim str As String
        Do While sr.Peek >= 0
            Dim a As String = y.ToString() & "Y"
            str = sr.ReadLine
            Dim pos As Long = InStr(str, a)
            If pos <> 0 Then
                Lunarinfo = Mid(str, 6)
                sr.Close()
                Exit Do
            End If
        Loop

        ' Tests the twelve flags 32768 down to 16 (the loop stops once monthBit reaches 8). 348 is
        ' 12 x 29, and each set flag adds one day. Example: 7 flags set gives 355, plus the
        ' leap-month days.
        Do While monthBit > 8
            If (Lunarinfo And monthBit) Then
                retnum = 1
            Else
                retnum = 0
            End If
            sum = sum + retnum
            monthBit = monthBit / 2
        Loop

        ' Adds the leap month length, which is 0 when the year has no leap month.
        Return sum + leapDays(y)
    End Function
    '***************************************************************************
    '*** 函数功能：获取指定年闰月的天数
    '*** 输入参数：y%-----新历年份
    '*** 输出参数：返回为0--不闰，闰为30天或29天
    '***----------方法是计算所含月地次方看是否为零数为0输出FALSE，非零输入TRUE
    '***-----------要求用VB6以上版，对数字的来与或运算才完善（所以输入参数
    '***-----------为LONG,VB6之前据说还是整数到来与或就会出错）
    '***------如果相与结果是非零(包括负数)--TRUE否则FALSE
    '***---------用INT强任何数字为整数
    '***************************************************************************
    Private Function leapDays(ByVal Y As Integer) As Integer

        Dim Lunarinfo As Long
        Dim file1 As String = Application.StartupPath & "\" & "lunarInfo_txt.txt"
        Dim sr As StreamReader = New StreamReader(file1)
        Dim a As String = Y.ToString() & "Y"
        Dim str As String
        Do While sr.Peek >= 0
            str = sr.ReadLine
            Dim pos As Long = InStr(str, a)
            If pos <> 0 Then
                Lunarinfo = Mid(str, 6)
                sr.Close()
                Exit Do
            End If
        Loop
        ' The &H10000 bit sets the leap month length only when leapMonth reports a leap month;
        ' leapMonth reads the file again.
        If leapMonth(Y) Then
            If (Lunarinfo And &H10000) Then
                Return 30
            Else
                Return 29
            End If
        Else
            Return 0
        End If

    End Function
    '**************************************************************************
    '**** 函数功能：获取指定年闰月
    '*** 输入参数：y%-----新历年份
    '*** 输出参数：返回为0--没有闰月，非零--对应的闰月月份
    '**************************************************************************
    Private Function leapMonth(ByVal Y As Integer) As Object

        Dim Lunarinfo As Long
        Dim file1 As String = Application.StartupPath & "\" & "lunarInfo_txt.txt"
        Dim sr As StreamReader = New StreamReader(file1)
        Dim a As String = Y.ToString() & "Y"
        Dim str As String
        Do While sr.Peek >= 0
            str = sr.ReadLine
            Dim pos As Long = InStr(str, a)
            If pos <> 0 Then
                Lunarinfo = Mid(str, 6)
                sr.Close()
                Exit Do
            End If
        Loop

        ' The low four bits give the leap month number; 0 means no leap month.
        Return Lunarinfo And &HF&
    End Function
#End Region

#Region "组合框内容改变事件"
    Private Sub comyear_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles comyear.SelectedIndexChanged
        Dim myYear As Integer
        ' Ignored until Load finishes; after that every year change redraws the grid.
        If Not kg = 0 Then
            myYear = Val(comyear.Text)
            ' cmdyearup goes to the previous year and cmdyeardown to the next, so they are
            ' disabled at the 1900 and 2050 ends.
            If myYear = 1900 Then
                cmdyearup.Enabled = False
                cmdyeardown.Enabled = True
            ElseIf myYear = 2050 Then
                cmdyearup.Enabled = True
                cmdyeardown.Enabled = False
            Else
                cmdyearup.Enabled = True
                cmdyeardown.Enabled = True
            End If
            ' Redraws with the month still shown in the month box.
            Show_solarDays(myYear, Val(commonth.Text))
        End If
    End Sub
    Private Sub commonth_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles commonth.SelectedIndexChanged
        Dim myMonth As Byte, myYear As Integer
        If Not kg = 0 Then
            myMonth = Val(commonth.Text)
            myYear = Val(comyear.Text)
            ' Disables stepping past January 1900 or December 2050.
            If myYear = 1900 And myMonth = 1 Then
                cmdmonthup.Enabled = False
            ElseIf myYear = 2050 And myMonth = 12 Then
                cmdmonthdown.Enabled = False
            Else
                cmdmonthdown.Enabled = True
                cmdmonthup.Enabled = True
            End If
            Show_solarDays(myYear, myMonth)
        End If
    End Sub
#End Region


    '上一年
    Private Sub cmdyearup_Click(sender As Object, e As System.EventArgs) Handles cmdyearup.Click
        ' Moves the year box, and its SelectedIndexChanged handler redraws.
        If comyear.SelectedIndex <> 0 Then
            comyear.SelectedIndex = comyear.SelectedIndex - 1
        End If
    End Sub
    '下一年
    Private Sub cmdyeardown_Click(sender As Object, e As System.EventArgs) Handles cmdyeardown.Click
        If comyear.SelectedIndex <> comyear.Items.Count - 1 Then
            comyear.SelectedIndex = comyear.SelectedIndex + 1
        End If
    End Sub
    '上一月
    Private Sub cmdmonthup_Click(sender As Object, e As System.EventArgs) Handles cmdmonthup.Click
        ' From January it moves to December of the previous year. The year change redraws once
        ' with month 1, then the month change redraws again with month 12.
        If commonth.SelectedIndex <> 0 Then
            commonth.SelectedIndex = commonth.SelectedIndex - 1
        ElseIf comyear.SelectedIndex <> 0 Then
            comyear.SelectedIndex = comyear.SelectedIndex - 1
            commonth.SelectedIndex = 11
        End If
    End Sub
    '下一月
    Private Sub cmdmonthdown_Click(sender As Object, e As System.EventArgs) Handles cmdmonthdown.Click
        ' From December it moves to January of the next year, also with two redraws.
        If commonth.SelectedIndex <> 11 Then
            commonth.SelectedIndex = commonth.SelectedIndex + 1
        ElseIf comyear.SelectedIndex <> comyear.Items.Count - 1 Then
            comyear.SelectedIndex = comyear.SelectedIndex + 1
            commonth.SelectedIndex = 0
        End If
    End Sub
    '设为今日
    Private Sub Button1_Click(sender As Object, e As System.EventArgs) Handles Button1.Click
        Dim i As Integer
        ' Selects the current year and month; the combo handlers do the redraw.
        For i = 0 To comyear.Items.Count - 1
            If comyear.Items(i) = Now.Year.ToString() Then
                comyear.SelectedIndex = i
                Exit For
            End If
        Next
        commonth.SelectedIndex = Now.Month - 1
    End Sub
    '秒表-更新时间及日期
    Private Sub Timer1_Tick(sender As Object, e As System.EventArgs) Handles Timer1.Tick

        lbldate.Text = Format(Now(), "yyyy年MM月dd日") '显示日期
        ' The hh and tt pattern gives a 12-hour clock with an AM/PM marker.
        lblshijian.Text = Format(Now(), "hh:mm:ss tt") '显示时间

    End Sub
    Private Sub cmdcal_Click(sender As Object, e As System.EventArgs) Handles cmdcal.Click
        ' Gives the whole-day difference from dtp1 to dtp2, negative when dtp2 is earlier.
        txtdays.Text = DateDiff(DateInterval.Day, dtp1.Value, dtp2.Value)
    End Sub
#Region "设为壁纸"
    '设为壁纸
    Friend Sub SetWallpaper()

        ' Selects the current month first, so the grid labels read below hold this month.
        For i As Integer = 0 To comyear.Items.Count - 1
            If comyear.Items(i) = Now.Year.ToString() Then
                comyear.SelectedIndex = i
                Exit For
            End If
        Next
        commonth.SelectedIndex = Now.Month - 1

        ' The bitmap goes next to the executable with the extension changed. Example: calendar.exe
        ' becomes calendar.bmp in the same folder.
        Dim strPath As String
        '*** 全屏的话改变下面两行！
        strPath = IO.Path.ChangeExtension(Application.ExecutablePath,
                                                             ".bmp")
        ' The bitmap is the size of the primary screen in 24-bit RGB, the format saved as a BMP
        ' below.
        Dim screenBitmap As New Bitmap(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width,
                                       Screen.PrimaryScreen.Bounds.Height, PixelFormat.Format24bppRgb)
        Dim g As Graphics = Graphics.FromImage(screenBitmap)
        Dim keyCurrentUser As RegistryKey = Microsoft.Win32.Registry.CurrentUser
        ' Uses the current wallpaper path from the user's Control Panel\Desktop key when that file
        ' exists, otherwise wallpaper.jpg in the startup folder.
        Dim keyDesktopPath As RegistryKey = keyCurrentUser.OpenSubKey("Control Panel\Desktop")
        Dim newStr As String = keyDesktopPath?.GetValue("ConvertedWallpaper")
        If Not IO.File.Exists(newStr) Then
            newStr = IO.Path.Combine(Application.StartupPath, "wallpaper.jpg")
        End If
        Dim i_newStr As Image = Image.FromFile(newStr)
        ' Stretches the background to fill the whole screen.
        g.DrawImage(i_newStr, 0, 0, Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height)
        Dim p As New Pen(Color.Blue, 3)
        Dim p1, p2 As Pen
        p1 = New Pen(Color.Black, 3)
        p2 = New Pen(Color.Red, 3)
        Dim f1 As New Font("Arial Black", 24, FontStyle.Regular)
        Dim f2 As New Font("Arial Black", 18, FontStyle.Regular)
        Dim f3 As New Font("Arial Black", 12, FontStyle.Regular)

        ' Sunday comes first, matching the grid columns.
        Dim day_ As String() = New String(6) {"日", "一", "二", "三", "四", "五", "六"}
        Dim a As Integer = screenBitmap.Width
        Dim b As Integer = screenBitmap.Height
        '*** 画信息
        g.DrawString(Format(Now(), "yyyy年MM月"), f1, p.Brush, a - 400, b - 700)
        For i = 0 To 6
            ' Weekday headers sit 70 px apart, starting 520 px from the right edge.
            g.DrawString(day_(i), f2, p.Brush, a - 520 + i * 70, b - 700 + 50)
        Next
        '*** 农历的日期部份
        For i = 0 To 41
            ' Grid columns 0 and 6 are Sunday and Saturday and are drawn in red; the other columns
            ' use black.
            If i Mod 7 = 0 Or i Mod 7 = 6 Then
                If Not pnl1.Controls("lblnewli" & i.ToString()).Text = "" Then
                    ' Single-digit dates move 8 px right to sit centred under their header.
                    If Len(pnl1.Controls("lblnewli" & i.ToString()).Text) = 1 Then
                        ' Example: cell 9 is column 2, row 1, drawn at x = a - 520 + 140 and y = b
                        ' - 700 + 50 + 100 = b - 550.
                        g.DrawString(pnl1.Controls("lblnewli" & i.ToString()).Text, f2, p2.Brush, a - 520 + 8 + (i Mod 7) * 70, b - 700 + 50 + 50 * (i \ 7 + 1))
                    Else
                        g.DrawString(pnl1.Controls("lblnewli" & i.ToString()).Text, f2, p2.Brush, a - 520 + (i Mod 7) * 70, b - 700 + 50 + 50 * (i \ 7 + 1))
                    End If
                    ' Lunar text is cut to its first 4 characters and drawn 30 px below the date;
                    ' texts of other lengths than 2 move 10 px further left.
                    If Len(pnl1.Controls("lbloldli" & i.ToString()).Text) = 2 Then
                        g.DrawString(Microsoft.VisualBasic.Left(pnl1.Controls("lbloldli" & i.ToString()).Text, 4), f3, p.Brush, a - 520 + (i Mod 7) * 70, b - 700 + 50 + 30 + 50 * (i \ 7 + 1))
                    Else
                        g.DrawString(Microsoft.VisualBasic.Left(pnl1.Controls("lbloldli" & i.ToString()).Text, 4), f3, p.Brush, a - 520 - 10 + (i Mod 7) * 70, b - 700 + 50 + 30 + 50 * (i \ 7 + 1))
                    End If
                End If
            Else
                If Not pnl1.Controls("lblnewli" & i.ToString()).Text = "" Then
                    If Len(pnl1.Controls("lblnewli" & i.ToString()).Text) = 1 Then
                        g.DrawString(pnl1.Controls("lblnewli" & i.ToString()).Text, f2, p1.Brush, a - 520 + 8 + (i Mod 7) * 70, b - 700 + 50 + 50 * (i \ 7 + 1))
                    Else
                        g.DrawString(pnl1.Controls("lblnewli" & i.ToString()).Text, f2, p1.Brush, a - 520 + (i Mod 7) * 70, b - 700 + 50 + 50 * (i \ 7 + 1))
                    End If
                    If Len(pnl1.Controls("lbloldli" & i.ToString()).Text) = 2 Then
                        g.DrawString(Microsoft.VisualBasic.Left(pnl1.Controls("lbloldli" & i.ToString()).Text, 4), f3, p.Brush, a - 520 + (i Mod 7) * 70, b - 700 + 50 + 30 + 50 * (i \ 7 + 1))
                    Else
                        g.DrawString(Microsoft.VisualBasic.Left(pnl1.Controls("lbloldli" & i.ToString()).Text, 4), f3, p.Brush, a - 520 - 10 + (i Mod 7) * 70, b - 700 + 50 + 30 + 50 * (i \ 7 + 1))
                    End If
                End If
            End If
        Next
        ' Errors in saving or applying the wallpaper go to a message box; errors while loading the
        ' background image happen before this block.
        Try
            screenBitmap.Save(strPath, ImageFormat.Bmp)
            ' Passes the saved BMP path, with flags that store the setting in the user profile and
            ' broadcast the change.
            SystemParametersInfo(SPI_SETDESKWALLPAPER, _
                                 0, _
                                 strPath, _
                                 SPIF_SENDWININICHANGE Or SPIF_UPDATEINIFILE)
        Catch ex As Exception
            MsgBox("There was an error setting the wallpaper: " & ex.Message)
        End Try


        ' Releases the graphics, the background image and the bitmap once the wallpaper has been
        ' applied.
        g.Dispose()
        i_newStr.Dispose()
        screenBitmap.Dispose()
    End Sub
    Private Sub cmdsetwallpaper_Click(sender As Object, e As System.EventArgs) Handles cmdsetwallpaper.Click
        ' Redraws the current month and applies it as the wallpaper.
        SetWallpaper()
    End Sub
    '取消
    Private Sub cmdcancel_Click(sender As Object, e As System.EventArgs) Handles cmdcancel.Click
        ' Calls the same API with an empty path string and the same profile and broadcast flags.
        SystemParametersInfo(SPI_SETDESKWALLPAPER, 0, "", SPIF_SENDWININICHANGE Or SPIF_UPDATEINIFILE)
    End Sub
#End Region
End Class
