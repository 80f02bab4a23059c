Imports WMPLib
Imports System.Data.OleDb
Imports System.XML.XmlReader
Imports System.Management
Imports System.Runtime.InteropServices

Partial Public Class main
    Inherits System.Windows.Forms.Form

    '定时器
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Any exception in this block, such as an unparsable kaixueriqi, a missing kebiao table or
        ' a cell that cannot be compared, silently ends the schedule update for this tick. The
        ' panel refresh and the monitor countdown after End Try still run on every tick.
        Try
            ' The time is read once per tick so that every label and comparison below uses the
            ' same instant, even if the handler runs past a second boundary. shijianyanchi is an
            ' offset in seconds added to it each time. Val turns non-numeric text into 0, which
            ' leaves the clock unshifted. Example: "30" shows 08:00:30 when the system clock reads
            ' 08:00:00.
            Dim jinshi As DateTime = Now
            ' The dddd pattern gives the weekday name in the current culture.
            lblriqi.Text = Format(jinshi.AddSeconds(Val(shijianyanchi)), "yyyy年MM月dd日 dddd")

            ' The week number counts Monday-started calendar weeks since kaixueriqi, plus one, so
            ' the opening week is week 1. Example: with a start date on a Wednesday and the
            ' current date on the following Monday, DateDiff gives 1 and the label shows 2. A
            ' current date before kaixueriqi gives zero or a negative week.
            lbldijizhou.Text = DateDiff(DateInterval.WeekOfYear, DateTime.Parse(kaixueriqi), jinshi.AddSeconds(Val(shijianyanchi)), Microsoft.VisualBasic.FirstDayOfWeek.Monday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1) + 1
            '计算单双周

            If xianshiriqi <> Format(jinshi.AddSeconds(Val(shijianyanchi)), "yyyy年MM月dd日 dddd") Then
                ' xianshiriqi holds the date text stored at the end of this block. The block runs
                ' on any tick whose shifted date text differs from it, such as the first tick
                ' after shifted midnight. The comparison is between complete formatted strings,
                ' weekday name included.
                lblriqi.Text = Format(jinshi.AddSeconds(Val(shijianyanchi)), "yyyy年MM月dd日 dddd")
                ' Example: with kaixueriqi on a Monday, every day of that week gives week 1. The
                ' next Monday to Sunday give week 2, and the Monday fourteen days after the start
                ' gives week 3.
                lbldijizhou.Text = DateDiff(DateInterval.WeekOfYear, DateTime.Parse(kaixueriqi), jinshi.AddSeconds(Val(shijianyanchi)), Microsoft.VisualBasic.FirstDayOfWeek.Monday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1) + 1
                ' Even week numbers are 双周 and odd ones are 单周. Everything below reads the parity
                ' back from this label's text, so these strings must match the ones compared later
                ' exactly. While the label holds any other text, neither parity branch below is
                ' taken.
                If Val(lbldijizhou.Text) Mod 2 = 0 Then
                    ' Example: week 2 gives 2 Mod 2 = 0 and shows 双周, and week 3 shows 单周. Before
                    ' term the week can be 0, which shows 双周, or negative. Mod keeps the sign of
                    ' the dividend, so week -1 gives -1 and shows 单周.
                    lbldanshuang.Text = "双周"
                Else
                    lbldanshuang.Text = "单周"
                End If
                ' The date is stored only after the parity label is set, so this block is skipped
                ' until the shifted date changes again.
                xianshiriqi = Format(jinshi.AddSeconds(Val(shijianyanchi)), "yyyy年MM月dd日 dddd")
            End If
            ' The clock is rewritten on every tick, outside the date-change block, as 24-hour time
            ' with seconds from the shifted instant.
            lblshijian.Text = Format(jinshi.AddSeconds(Val(shijianyanchi)), "HH:mm:ss")
            ' Example day with rows 08:00-08:45, 08:55-09:40 and 09:50-10:35 and no shift. At
            ' 07:30:00 the first branch counts down 00:30:00 to 08:00. At 08:10:00 the loop
            ' matches row 0 with 00:35:00 left. At 08:50:00 no row matches and index returns to 0.
            ' At 09:00:00 row 1 matches, and from 10:35:01 the off-duty branch runs. Reminders and
            ' the closing bell are checked after these branches on each of these ticks.
            If ds.Tables("kebiao").Rows.Count <> 0 Then
                ' Schedule cells hold clock times only, and DateTime.Parse fills in today's date,
                ' so every comparison is against today's occurrence of that time. Row 0 is taken
                ' as the first period and the last row's end as the end of the day, so the table
                ' must be kept in time order.
                If DateDiff(DateInterval.Second, DateTime.Parse(ds.Tables("kebiao").Rows(0).Item(0)), jinshi.AddSeconds(Val(shijianyanchi))) < 0 Then
                    ' The label is rewritten on every tick while the shifted time is earlier than
                    ' row 0's start. Example: with row 0 at 08:00 and a 30-second shift, a system
                    ' clock reading of 07:59:30 is already 08:00:00 shifted, so this branch stops
                    ' there.
                    lblzhengjinxing.Text = "还没到上班时间"
                    ' Before the first period there is no current class, so lblyouke1 is hidden
                    ' and only the upcoming class in lblyouke2 is shown.
                    lblyouke1.Visible = False
                    '刷新课表
                    kebiaofresh(0)
                    ' kebiaofresh(0) above is called on every tick of this stretch, not once.
                    ' kebiaoindex is not reset here, so the first match of the day compares index
                    ' 0 with the period recorded on the previous day.
                    index = 0 '新的一天从第一节查起

                    ' These lines count the seconds until the first period starts and split them
                    ' into hours, minutes and seconds with integer division. Example: 3725 seconds
                    ' gives h = 1 with 125 left over, then m = 2 with 5 left over, shown as
                    ' 01:02:05. Hours above 99 print with more than two digits.
                    daojishi = DateDiff(DateInterval.Second, jinshi.AddSeconds(Val(shijianyanchi)), DateTime.Parse(ds.Tables("kebiao").Rows(0).Item(0)))
                    h = daojishi \ 3600
                    daojishi = daojishi - 3600 * h
                    m = daojishi \ 60
                    daojishi = daojishi - 60 * m
                    ' Each part is padded to at least two digits by the 00 format. The seconds
                    ' total is positive here because this branch runs only while row 0's start is
                    ' still ahead.
                    lbldaojishi.Text = Format(h, "00") & ":" & Format(m, "00") & ":" & Format(daojishi, "00")
                    ' Visible is set true on each tick because the off-duty branch hides the
                    ' countdown.
                    lbldaojishi.Visible = True

                    ' Before the day starts, the next-period label names the first period.
                    lbljijiang.Text = ds.Tables("kebiao").Rows(0).Item(2)
                    ' Columns 3 to 9 hold Monday to Sunday. When danshuangflag is "是", those
                    ' columns serve odd weeks and columns 10 to 16 serve even weeks; otherwise
                    ' columns 3 to 9 serve every week. Example: an even-week Wednesday reads
                    ' column 12, while an odd-week or unsplit Wednesday reads column 5.
                    If danshuangflag = "是" Then
                        ' Reaching here means danshuangflag is exactly 是, the value the 课表设置
                        ' window saves when its box is ticked. 否 or any other text goes to the
                        ' unsplit Else branch, which uses columns 3 to 9.
                        If lbldanshuang.Text = "单周" Then
                            ' The weekday comes from the shifted time, so an offset near midnight
                            ' can move it to the next day before the system clock does.
                            Select Case jinshi.AddSeconds(Val(shijianyanchi)).DayOfWeek
                                ' DayOfWeek runs from Sunday = 0 to Saturday = 6, but Sunday reads
                                ' the last day column. No single formula such as 2 plus the enum
                                ' value gives the column, so every day has its own Case. Monday
                                ' reads column 3, the first column after the start time, end time
                                ' and period name in columns 0 to 2.
                                Case DayOfWeek.Monday
                                    ' The cell text "――――" marks an empty slot. Any other text is
                                    ' shown as the class.
                                    If ds.Tables("kebiao").Rows(0).Item(3) <> "――――" Then
                                        ' Item returns an Object, so the comparison above and this
                                        ' assignment both rely on late-bound conversion of the
                                        ' cell value to text.
                                        lblyouke2.Text = ds.Tables("kebiao").Rows(0).Item(3)
                                        ' Red marks a class and green marks the no-class message.
                                        ' The colour is set again on every tick even when it has
                                        ' not changed.
                                        lblyouke2.ForeColor = Drawing.Color.Red
                                        ' Flipping Visible on every tick makes a class entry
                                        ' blink, one second on and one second off. The no-class
                                        ' message is forced visible and stays steady.
                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                    Else
                                        ' The 课表设置 window saves blank day cells as ――――, so a slot
                                        ' left empty there shows this message, not an empty label.
                                        lblyouke2.Text = "您没课！"
                                        lblyouke2.ForeColor = Drawing.Color.Green
                                        ' Forcing Visible to true stops any blinking left from an
                                        ' earlier tick on which this label showed a class.
                                        lblyouke2.Visible = True
                                    End If
                                ' Tuesday reads column 4. Example: at 07:40 on a Tuesday of week
                                ' 3, which is odd, with row 0 starting at 08:00, column 4 of row 0
                                ' fills lblyouke2 and the countdown shows 00:20:00.
                                Case DayOfWeek.Tuesday
                                    If ds.Tables("kebiao").Rows(0).Item(4) <> "――――" Then
                                        lblyouke2.Text = ds.Tables("kebiao").Rows(0).Item(4)
                                        lblyouke2.ForeColor = Drawing.Color.Red
                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                    Else
                                        lblyouke2.Text = "您没课！"
                                        lblyouke2.ForeColor = Drawing.Color.Green
                                        lblyouke2.Visible = True
                                    End If
                                ' Wednesday reads column 5. Each Case repeats the same text,
                                ' colour and visibility update, so a change to how a class is
                                ' displayed must be made in every copy: here, in the blocks for
                                ' the current row and in the reminder blocks.
                                Case DayOfWeek.Wednesday
                                    If ds.Tables("kebiao").Rows(0).Item(5) <> "――――" Then
                                        lblyouke2.Text = ds.Tables("kebiao").Rows(0).Item(5)
                                        lblyouke2.ForeColor = Drawing.Color.Red
                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                    Else
                                        lblyouke2.Text = "您没课！"
                                        lblyouke2.ForeColor = Drawing.Color.Green
                                        lblyouke2.Visible = True
                                    End If
                                ' Thursday reads column 6. Only row 0 is read in this branch
                                ' because, before the day starts, the next period is always the
                                ' first row. Later rows are read by the in-period scan.
                                Case DayOfWeek.Thursday
                                    If ds.Tables("kebiao").Rows(0).Item(6) <> "――――" Then
                                        lblyouke2.Text = ds.Tables("kebiao").Rows(0).Item(6)
                                        lblyouke2.ForeColor = Drawing.Color.Red
                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                    Else
                                        lblyouke2.Text = "您没课！"
                                        lblyouke2.ForeColor = Drawing.Color.Green
                                        lblyouke2.Visible = True
                                    End If
                                ' Friday reads column 7. The test is an exact string comparison,
                                ' so a cell whose text only resembles the marker, such as one with
                                ' extra spaces, is shown as a class.
                                Case DayOfWeek.Friday
                                    If ds.Tables("kebiao").Rows(0).Item(7) <> "――――" Then
                                        lblyouke2.Text = ds.Tables("kebiao").Rows(0).Item(7)
                                        lblyouke2.ForeColor = Drawing.Color.Red
                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                    Else
                                        lblyouke2.Text = "您没课！"
                                        lblyouke2.ForeColor = Drawing.Color.Green
                                        lblyouke2.Visible = True
                                    End If
                                ' Saturday reads column 8. Weekend columns are treated like
                                ' weekdays, so a weekend whose cells all hold ―――― shows the
                                ' no-class message all day.
                                Case DayOfWeek.Saturday
                                    If ds.Tables("kebiao").Rows(0).Item(8) <> "――――" Then
                                        lblyouke2.Text = ds.Tables("kebiao").Rows(0).Item(8)
                                        lblyouke2.ForeColor = Drawing.Color.Red
                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                    Else
                                        lblyouke2.Text = "您没课！"
                                        lblyouke2.ForeColor = Drawing.Color.Green
                                        lblyouke2.Visible = True
                                    End If
                                ' Sunday has DayOfWeek value 0 but reads column 9, the last column
                                ' of the odd-week block. Example: a Sunday of week 1 before the
                                ' first period shows row 0 column 9.
                                Case DayOfWeek.Sunday
                                    If ds.Tables("kebiao").Rows(0).Item(9) <> "――――" Then
                                        lblyouke2.Text = ds.Tables("kebiao").Rows(0).Item(9)
                                        lblyouke2.ForeColor = Drawing.Color.Red
                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                    Else
                                        lblyouke2.Text = "您没课！"
                                        lblyouke2.ForeColor = Drawing.Color.Green
                                        lblyouke2.Visible = True
                                    End If
                            End Select
                        ElseIf lbldanshuang.Text = "双周" Then
                            ' In even weeks Monday reads column 10 and Sunday reads column 16.
                            Select Case jinshi.AddSeconds(Val(shijianyanchi)).DayOfWeek
                                ' Monday of an even week reads column 10, which is the odd-week
                                ' column 3 plus 7. Every even-week day is its odd-week column plus
                                ' 7. Example: a Monday of week 4 before the first period reads row
                                ' 0 column 10.
                                Case DayOfWeek.Monday
                                    If ds.Tables("kebiao").Rows(0).Item(10) <> "――――" Then
                                        lblyouke2.Text = ds.Tables("kebiao").Rows(0).Item(10)
                                        lblyouke2.ForeColor = Drawing.Color.Red
                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                    Else
                                        lblyouke2.Text = "您没课！"
                                        lblyouke2.ForeColor = Drawing.Color.Green
                                        lblyouke2.Visible = True
                                    End If
                                ' Tuesday of an even week reads column 11. Columns 10 to 16 are
                                ' read only when danshuangflag is 是 and lbldanshuang shows 双周.
                                Case DayOfWeek.Tuesday
                                    If ds.Tables("kebiao").Rows(0).Item(11) <> "――――" Then
                                        lblyouke2.Text = ds.Tables("kebiao").Rows(0).Item(11)
                                        lblyouke2.ForeColor = Drawing.Color.Red
                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                    Else
                                        lblyouke2.Text = "您没课！"
                                        lblyouke2.ForeColor = Drawing.Color.Green
                                        lblyouke2.Visible = True
                                    End If
                                ' Wednesday of an even week reads column 12. Example: at 07:00 on
                                ' a Wednesday of week 2, with row 0 starting at 08:00, lblyouke2
                                ' shows row 0 column 12 and the countdown reads 01:00:00.
                                Case DayOfWeek.Wednesday
                                    If ds.Tables("kebiao").Rows(0).Item(12) <> "――――" Then
                                        lblyouke2.Text = ds.Tables("kebiao").Rows(0).Item(12)
                                        lblyouke2.ForeColor = Drawing.Color.Red
                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                    Else
                                        lblyouke2.Text = "您没课！"
                                        lblyouke2.ForeColor = Drawing.Color.Green
                                        lblyouke2.Visible = True
                                    End If
                                ' Thursday of an even week reads column 13, the odd-week Thursday
                                ' column 6 plus 7. Column 6 of the same row is not read in even
                                ' weeks.
                                Case DayOfWeek.Thursday
                                    If ds.Tables("kebiao").Rows(0).Item(13) <> "――――" Then
                                        lblyouke2.Text = ds.Tables("kebiao").Rows(0).Item(13)
                                        lblyouke2.ForeColor = Drawing.Color.Red
                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                    Else
                                        lblyouke2.Text = "您没课！"
                                        lblyouke2.ForeColor = Drawing.Color.Green
                                        lblyouke2.Visible = True
                                    End If
                                ' Friday of an even week reads column 14. A period with a class in
                                ' column 14 and ―――― in column 7 shows that class only in even
                                ' weeks.
                                Case DayOfWeek.Friday
                                    If ds.Tables("kebiao").Rows(0).Item(14) <> "――――" Then
                                        lblyouke2.Text = ds.Tables("kebiao").Rows(0).Item(14)
                                        lblyouke2.ForeColor = Drawing.Color.Red
                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                    Else
                                        lblyouke2.Text = "您没课！"
                                        lblyouke2.ForeColor = Drawing.Color.Green
                                        lblyouke2.Visible = True
                                    End If
                                ' Saturday of an even week reads column 15. Example: with the
                                ' split on and only columns 3 to 9 filled in, every day of an even
                                ' week shows 您没课！, because the 课表设置 save has put ―――― into columns
                                ' 10 to 16.
                                Case DayOfWeek.Saturday
                                    If ds.Tables("kebiao").Rows(0).Item(15) <> "――――" Then
                                        lblyouke2.Text = ds.Tables("kebiao").Rows(0).Item(15)
                                        lblyouke2.ForeColor = Drawing.Color.Red
                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                    Else
                                        lblyouke2.Text = "您没课！"
                                        lblyouke2.ForeColor = Drawing.Color.Green
                                        lblyouke2.Visible = True
                                    End If
                                ' Sunday of an even week reads column 16, the highest index used,
                                ' so each row needs at least 17 columns. A shorter row makes Item
                                ' throw, and the Catch ends the tick's schedule work.
                                Case DayOfWeek.Sunday
                                    If ds.Tables("kebiao").Rows(0).Item(16) <> "――――" Then
                                        lblyouke2.Text = ds.Tables("kebiao").Rows(0).Item(16)
                                        lblyouke2.ForeColor = Drawing.Color.Red
                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                    Else
                                        lblyouke2.Text = "您没课！"
                                        lblyouke2.ForeColor = Drawing.Color.Green
                                        lblyouke2.Visible = True
                                    End If
                            End Select
                        End If
                    Else '如果不是单双周冲突，则星期几都要进行判断
                        ' Without the parity split, columns 3 to 9 apply every week and columns 10
                        ' to 16 are never read.
                        Select Case jinshi.AddSeconds(Val(shijianyanchi)).DayOfWeek
                            ' Without the split, Monday reads column 3 in every week and the
                            ' parity label is not consulted. Example: a Monday of week 2 and a
                            ' Monday of week 3 both read column 3.
                            Case DayOfWeek.Monday
                                If ds.Tables("kebiao").Rows(0).Item(3) <> "――――" Then
                                    lblyouke2.Text = ds.Tables("kebiao").Rows(0).Item(3)
                                    lblyouke2.ForeColor = Drawing.Color.Red
                                    lblyouke2.Visible = Not (lblyouke2.Visible)
                                Else
                                    lblyouke2.Text = "您没课！"
                                    lblyouke2.ForeColor = Drawing.Color.Green
                                    lblyouke2.Visible = True
                                End If
                            ' Tuesday reads column 4 in every week. Visible flips on each tick, so
                            ' whether a class label is showing at a given moment depends on how
                            ' many ticks have run since it was last forced visible.
                            Case DayOfWeek.Tuesday
                                If ds.Tables("kebiao").Rows(0).Item(4) <> "――――" Then
                                    lblyouke2.Text = ds.Tables("kebiao").Rows(0).Item(4)
                                    lblyouke2.ForeColor = Drawing.Color.Red
                                    lblyouke2.Visible = Not (lblyouke2.Visible)
                                Else
                                    lblyouke2.Text = "您没课！"
                                    lblyouke2.ForeColor = Drawing.Color.Green
                                    lblyouke2.Visible = True
                                End If
                            ' Wednesday reads column 5. The cell text is shown as stored, without
                            ' trimming. The 课表设置 window keeps surrounding spaces in non-blank
                            ' cells.
                            Case DayOfWeek.Wednesday
                                If ds.Tables("kebiao").Rows(0).Item(5) <> "――――" Then
                                    lblyouke2.Text = ds.Tables("kebiao").Rows(0).Item(5)
                                    lblyouke2.ForeColor = Drawing.Color.Red
                                    lblyouke2.Visible = Not (lblyouke2.Visible)
                                Else
                                    lblyouke2.Text = "您没课！"
                                    lblyouke2.ForeColor = Drawing.Color.Green
                                    lblyouke2.Visible = True
                                End If
                            ' Thursday reads column 6 whatever the week number. If danshuangflag
                            ' is later switched to 是, the same Thursday in even weeks moves to
                            ' column 13.
                            Case DayOfWeek.Thursday
                                If ds.Tables("kebiao").Rows(0).Item(6) <> "――――" Then
                                    lblyouke2.Text = ds.Tables("kebiao").Rows(0).Item(6)
                                    lblyouke2.ForeColor = Drawing.Color.Red
                                    lblyouke2.Visible = Not (lblyouke2.Visible)
                                Else
                                    lblyouke2.Text = "您没课！"
                                    lblyouke2.ForeColor = Drawing.Color.Green
                                    lblyouke2.Visible = True
                                End If
                            ' Friday reads column 7 in odd and even weeks alike, so a class
                            ' entered only in column 14 does not appear while the split is off.
                            Case DayOfWeek.Friday
                                If ds.Tables("kebiao").Rows(0).Item(7) <> "――――" Then
                                    lblyouke2.Text = ds.Tables("kebiao").Rows(0).Item(7)
                                    lblyouke2.ForeColor = Drawing.Color.Red
                                    lblyouke2.Visible = Not (lblyouke2.Visible)
                                Else
                                    lblyouke2.Text = "您没课！"
                                    lblyouke2.ForeColor = Drawing.Color.Green
                                    lblyouke2.Visible = True
                                End If
                            ' Saturday reads column 8 in every week. A Saturday column holding
                            ' only ―――― keeps lblyouke2 green and steady.
                            Case DayOfWeek.Saturday
                                If ds.Tables("kebiao").Rows(0).Item(8) <> "――――" Then
                                    lblyouke2.Text = ds.Tables("kebiao").Rows(0).Item(8)
                                    lblyouke2.ForeColor = Drawing.Color.Red
                                    lblyouke2.Visible = Not (lblyouke2.Visible)
                                Else
                                    lblyouke2.Text = "您没课！"
                                    lblyouke2.ForeColor = Drawing.Color.Green
                                    lblyouke2.Visible = True
                                End If
                            ' Sunday reads column 9, the last column this mapping uses.
                            Case DayOfWeek.Sunday
                                If ds.Tables("kebiao").Rows(0).Item(9) <> "――――" Then
                                    lblyouke2.Text = ds.Tables("kebiao").Rows(0).Item(9)
                                    lblyouke2.ForeColor = Drawing.Color.Red
                                    lblyouke2.Visible = Not (lblyouke2.Visible)
                                Else
                                    lblyouke2.Text = "您没课！"
                                    lblyouke2.ForeColor = Drawing.Color.Green
                                    lblyouke2.Visible = True
                                End If
                        End Select
                    End If
                Else
                    ' Only a time strictly after the last period's end counts as off duty. In the
                    ' exact end second this test fails, and the loop below finds no row either.
                    If DateDiff(DateInterval.Second, DateTime.Parse(ds.Tables("kebiao").Rows(ds.Tables("kebiao").Rows.Count - 1).Item(1)), jinshi.AddSeconds(Val(shijianyanchi))) > 0 Then
                        ' Both the current-period and the next-period labels show the same rest
                        ' message once the last period has ended. Example: with the last row
                        ' ending at 16:30, this branch runs from 16:30:01 shifted time onward.
                        lblzhengjinxing.Text = "您已经下班了！好好休息！"
                        lbljijiang.Text = "您已经下班了！好好休息！"
                        ' The class labels are emptied, but their Visible is left as it was. A
                        ' label hidden by the last blink stays hidden until another branch shows
                        ' it.
                        lblyouke1.Text = ""
                        lblyouke2.Text = ""
                        ' The countdown is hidden after hours. The before-start and in-period
                        ' branches make it visible again.
                        lbldaojishi.Visible = False
                        ' The list is cleared on every tick after the day ends, not just once.
                        listkebiao.Items.Clear()
                    Else
                        Dim i As Integer
                        ' The scan starts at index, the period matched on an earlier tick, not at
                        ' row 0. This relies on the rows being sorted by start time: a row before
                        ' index is not examined until index returns to 0. i is declared outside
                        ' the loop so its final value can be tested after Next.
                        For i = index To ds.Tables("kebiao").Rows.Count - 1
                            ' A period matches when its start is at or before now and its end is
                            ' strictly after now. The end is exclusive, so when one period ends in
                            ' the same second another begins, the later one wins. And evaluates
                            ' both sides, so both time cells of every scanned row must parse.
                            If DateDiff(DateInterval.Second, DateTime.Parse(ds.Tables("kebiao").Rows(i).Item(0)), jinshi.AddSeconds(Val(shijianyanchi))) >= 0 _
                                And DateDiff(DateInterval.Second, DateTime.Parse(ds.Tables("kebiao").Rows(i).Item(1)), jinshi.AddSeconds(Val(shijianyanchi))) < 0 Then
                                '锁定index
                                index = i
                                ' The start bell rings only on a tick whose difference from the
                                ' period start is exactly zero seconds. A tick that skips that
                                ' second rings nothing for that period.
                                If chktishi.Checked = True Then
                                    If DateDiff(DateInterval.Second, DateTime.Parse(ds.Tables("kebiao").Rows(i).Item(0)), jinshi.AddSeconds(Val(shijianyanchi))) = 0 Then
                                        ' tishidizhi is the bell file for both the period-start
                                        ' bell and the closing bell. The reminder windows play
                                        ' their own sound paths in frmtixing.
                                        wmp1.URL = tishidizhi
                                        ' play is called only when the player is not already
                                        ' playing, so a bell that is still sounding is not started
                                        ' again from here.
                                        If wmp1.playState <> WMPPlayState.wmppsPlaying Then
                                            wmp1.Ctlcontrols.play()
                                        End If
                                    End If
                                End If

                                ' This counts down to the end of the current period, split the
                                ' same way as the countdown before the day starts.
                                daojishi = DateDiff(DateInterval.Second, jinshi.AddSeconds(Val(shijianyanchi)), DateTime.Parse(ds.Tables("kebiao").Rows(i).Item(1)))
                                ' Example: a period ending at 08:45 and a shifted time of 08:30:10
                                ' give 890 seconds, split into 0 hours, 14 minutes and 50 seconds
                                ' and shown as 00:14:50.
                                h = daojishi \ 3600
                                daojishi = daojishi - 3600 * h
                                m = daojishi \ 60
                                daojishi = daojishi - 60 * m
                                lbldaojishi.Text = Format(h, "00") & ":" & Format(m, "00") & ":" & Format(daojishi, "00")
                                ' Setting Visible on every matching tick undoes the off-duty
                                ' branch's hiding once a new day's periods begin.
                                lbldaojishi.Visible = True

                                ' lblzhengjinxing names the period that contains the current time.
                                lblzhengjinxing.Text = ds.Tables("kebiao").Rows(i).Item(2)

                                ' On the last row there is no next period. Only the current class
                                ' is shown, and the next-period label switches to the going-home
                                ' message.
                                If i = ds.Tables("kebiao").Rows.Count - 1 Then
                                    ' The last period is recognised by position, with i equal to
                                    ' Rows.Count - 1. This relies on the last row also being the
                                    ' one that ends last.
                                    If danshuangflag = "是" Then
                                        If lbldanshuang.Text = "单周" Then
                                            ' This applies the same column mapping as before the
                                            ' day starts, but to the current row i.
                                            Select Case jinshi.AddSeconds(Val(shijianyanchi)).DayOfWeek
                                                ' Monday, odd week, last period: row i column 3 goes
                                                ' to lblyouke1, the label for the class in progress.
                                                ' Example: with five rows, i = 4 during the last
                                                ' period, so row 4 column 3 is shown.
                                                Case DayOfWeek.Monday
                                                    If ds.Tables("kebiao").Rows(i).Item(3) <> "――――" Then
                                                        ' lblyouke1 was hidden before the day started. The
                                                        ' first toggle here makes it visible again, and it
                                                        ' then blinks while the class runs.
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(3)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                ' Tuesday reads column 4 of the last row. lbljijiang
                                                ' receives the going-home message after this Select,
                                                ' on the same tick.
                                                Case DayOfWeek.Tuesday
                                                    If ds.Tables("kebiao").Rows(i).Item(4) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(4)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                ' Wednesday reads column 5 of row i. No next row
                                                ' exists, so lblyouke2 is cleared after this Select.
                                                Case DayOfWeek.Wednesday
                                                    If ds.Tables("kebiao").Rows(i).Item(5) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(5)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                ' Thursday reads column 6 of the last row. The
                                                ' countdown computed above runs to that row's end.
                                                Case DayOfWeek.Thursday
                                                    If ds.Tables("kebiao").Rows(i).Item(6) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(6)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                ' Friday reads column 7 of the last row. An empty
                                                ' last slot shows 您没课！ in green while the countdown
                                                ' still runs to that row's end.
                                                Case DayOfWeek.Friday
                                                    If ds.Tables("kebiao").Rows(i).Item(7) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(7)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                ' Saturday reads column 8 of the last row.
                                                Case DayOfWeek.Saturday
                                                    If ds.Tables("kebiao").Rows(i).Item(8) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(8)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                ' Sunday reads column 9 of the last row, not column
                                                ' 2, even though its DayOfWeek value is 0.
                                                Case DayOfWeek.Sunday
                                                    If ds.Tables("kebiao").Rows(i).Item(9) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(9)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                            End Select
                                        ElseIf lbldanshuang.Text = "双周" Then
                                            Select Case jinshi.AddSeconds(Val(shijianyanchi)).DayOfWeek
                                                ' Monday of an even week, last period: row i column
                                                ' 10 drives lblyouke1. Example: week 6 is even, so
                                                ' its Mondays use column 10.
                                                Case DayOfWeek.Monday
                                                    If ds.Tables("kebiao").Rows(i).Item(10) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(10)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                ' Tuesday of an even week reads column 11 of the
                                                ' last row.
                                                Case DayOfWeek.Tuesday
                                                    If ds.Tables("kebiao").Rows(i).Item(11) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(11)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                ' Wednesday of an even week reads column 12 of the
                                                ' last row. The odd-week column 5 of that row is not
                                                ' read.
                                                Case DayOfWeek.Wednesday
                                                    If ds.Tables("kebiao").Rows(i).Item(12) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(12)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                ' Thursday of an even week reads column 13 of the
                                                ' last row.
                                                Case DayOfWeek.Thursday
                                                    If ds.Tables("kebiao").Rows(i).Item(13) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(13)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                ' Friday of an even week reads column 14 of row i.
                                                Case DayOfWeek.Friday
                                                    If ds.Tables("kebiao").Rows(i).Item(14) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(14)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                ' Saturday of an even week reads column 15 of the
                                                ' last row.
                                                Case DayOfWeek.Saturday
                                                    If ds.Tables("kebiao").Rows(i).Item(15) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(15)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                ' Sunday of an even week reads column 16, the
                                                ' highest column index in the table's day block.
                                                Case DayOfWeek.Sunday
                                                    If ds.Tables("kebiao").Rows(i).Item(16) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(16)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                            End Select
                                        End If
                                    Else
                                        ' Without the split, the last period reads columns 3 to 9
                                        ' whatever the week number. For example, any Wednesday
                                        ' reads column 5.
                                        Select Case jinshi.AddSeconds(Val(shijianyanchi)).DayOfWeek
                                            ' Monday reads column 3 of the last row.
                                            Case DayOfWeek.Monday
                                                If ds.Tables("kebiao").Rows(i).Item(3) <> "――――" Then
                                                    lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(3)
                                                    lblyouke1.ForeColor = Drawing.Color.Red
                                                    lblyouke1.Visible = Not (lblyouke1.Visible)
                                                Else
                                                    lblyouke1.Text = "您没课！"
                                                    lblyouke1.ForeColor = Drawing.Color.Green
                                                    lblyouke1.Visible = True
                                                End If
                                            ' Tuesday reads column 4 of the last row.
                                            Case DayOfWeek.Tuesday
                                                If ds.Tables("kebiao").Rows(i).Item(4) <> "――――" Then
                                                    lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(4)
                                                    lblyouke1.ForeColor = Drawing.Color.Red
                                                    lblyouke1.Visible = Not (lblyouke1.Visible)
                                                Else
                                                    lblyouke1.Text = "您没课！"
                                                    lblyouke1.ForeColor = Drawing.Color.Green
                                                    lblyouke1.Visible = True
                                                End If
                                            ' Wednesday reads column 5 of the last row.
                                            Case DayOfWeek.Wednesday
                                                If ds.Tables("kebiao").Rows(i).Item(5) <> "――――" Then
                                                    lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(5)
                                                    lblyouke1.ForeColor = Drawing.Color.Red
                                                    lblyouke1.Visible = Not (lblyouke1.Visible)
                                                Else
                                                    lblyouke1.Text = "您没课！"
                                                    lblyouke1.ForeColor = Drawing.Color.Green
                                                    lblyouke1.Visible = True
                                                End If
                                            ' Thursday reads column 6 of the last row.
                                            Case DayOfWeek.Thursday
                                                If ds.Tables("kebiao").Rows(i).Item(6) <> "――――" Then
                                                    lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(6)
                                                    lblyouke1.ForeColor = Drawing.Color.Red
                                                    lblyouke1.Visible = Not (lblyouke1.Visible)
                                                Else
                                                    lblyouke1.Text = "您没课！"
                                                    lblyouke1.ForeColor = Drawing.Color.Green
                                                    lblyouke1.Visible = True
                                                End If
                                            ' Friday reads column 7 of the last row.
                                            Case DayOfWeek.Friday
                                                If ds.Tables("kebiao").Rows(i).Item(7) <> "――――" Then
                                                    lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(7)
                                                    lblyouke1.ForeColor = Drawing.Color.Red
                                                    lblyouke1.Visible = Not (lblyouke1.Visible)
                                                Else
                                                    lblyouke1.Text = "您没课！"
                                                    lblyouke1.ForeColor = Drawing.Color.Green
                                                    lblyouke1.Visible = True
                                                End If
                                            ' Saturday reads column 8 of the last row.
                                            Case DayOfWeek.Saturday
                                                If ds.Tables("kebiao").Rows(i).Item(8) <> "――――" Then
                                                    lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(8)
                                                    lblyouke1.ForeColor = Drawing.Color.Red
                                                    lblyouke1.Visible = Not (lblyouke1.Visible)
                                                Else
                                                    lblyouke1.Text = "您没课！"
                                                    lblyouke1.ForeColor = Drawing.Color.Green
                                                    lblyouke1.Visible = True
                                                End If
                                            ' Sunday reads column 9 of the last row.
                                            Case DayOfWeek.Sunday
                                                If ds.Tables("kebiao").Rows(i).Item(9) <> "――――" Then
                                                    lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(9)
                                                    lblyouke1.ForeColor = Drawing.Color.Red
                                                    lblyouke1.Visible = Not (lblyouke1.Visible)
                                                Else
                                                    lblyouke1.Text = "您没课！"
                                                    lblyouke1.ForeColor = Drawing.Color.Green
                                                    lblyouke1.Visible = True
                                                End If
                                        End Select
                                    End If
                                    ' lblyouke2 is blanked and made visible so it does not stay
                                    ' hidden from an earlier blink.
                                    lbljijiang.Text = "你该下班了，好好休息！"
                                    lblyouke2.Text = ""
                                    lblyouke2.ForeColor = Drawing.Color.Green
                                    lblyouke2.Visible = True
                                Else
                                    ' Row i + 1 exists here because the last row is handled in the
                                    ' branch above.
                                    lbljijiang.Text = ds.Tables("kebiao").Rows(i + 1).Item(2)


                                    ' The countdown to row i's end is computed again from the same
                                    ' instant, so the label receives the same text as a few lines
                                    ' above.
                                    daojishi = DateDiff(DateInterval.Second, jinshi.AddSeconds(Val(shijianyanchi)), DateTime.Parse(ds.Tables("kebiao").Rows(i).Item(1)))
                                    h = daojishi \ 3600
                                    daojishi = daojishi - 3600 * h
                                    m = daojishi \ 60
                                    daojishi = daojishi - 60 * m
                                    lbldaojishi.Text = Format(h, "00") & ":" & Format(m, "00") & ":" & Format(daojishi, "00")
                                    lbldaojishi.Visible = True


                                    ' For a period that is not the last, both the current row i
                                    ' and the next row i + 1 are read from the same day column,
                                    ' since both fall on today.
                                    If danshuangflag = "是" Then '单双周区分
                                        If lbldanshuang.Text = "单周" Then
                                            ' Example: a Tuesday of week 5 with the split on and i
                                            ' = 2 reads row 2 column 4 into lblyouke1 and row 3
                                            ' column 4 into lblyouke2.
                                            Select Case jinshi.AddSeconds(Val(shijianyanchi)).DayOfWeek
                                                ' Monday, odd week: both labels read column 3. They
                                                ' toggle independently, so two class entries blink
                                                ' together when their visibility starts equal and
                                                ' alternate when it does not.
                                                Case DayOfWeek.Monday
                                                    If ds.Tables("kebiao").Rows(i).Item(3) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(3)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                    ' lblyouke2 shows the next period's class. It is the
                                                    ' same label that showed row 0's class before the
                                                    ' day started.
                                                    If ds.Tables("kebiao").Rows(i + 1).Item(3) <> "――――" Then
                                                        lblyouke2.Text = ds.Tables("kebiao").Rows(i + 1).Item(3)
                                                        lblyouke2.ForeColor = Drawing.Color.Red
                                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                                    Else
                                                        lblyouke2.Text = "您没课！"
                                                        lblyouke2.ForeColor = Drawing.Color.Green
                                                        lblyouke2.Visible = True
                                                    End If
                                                ' Tuesday, odd week: column 4 for both rows.
                                                ' Example: at 09:00 on a Tuesday of week 1, with
                                                ' three rows and row 1 running 08:55-09:40,
                                                ' lblyouke1 shows row 1 column 4 and lblyouke2 shows
                                                ' row 2 column 4.
                                                Case DayOfWeek.Tuesday
                                                    If ds.Tables("kebiao").Rows(i).Item(4) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(4)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                    If ds.Tables("kebiao").Rows(i + 1).Item(4) <> "――――" Then
                                                        lblyouke2.Text = ds.Tables("kebiao").Rows(i + 1).Item(4)
                                                        lblyouke2.ForeColor = Drawing.Color.Red
                                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                                    Else
                                                        lblyouke2.Text = "您没课！"
                                                        lblyouke2.ForeColor = Drawing.Color.Green
                                                        lblyouke2.Visible = True
                                                    End If
                                                ' Wednesday, odd week: column 5 for both rows.
                                                Case DayOfWeek.Wednesday
                                                    If ds.Tables("kebiao").Rows(i).Item(5) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(5)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                    If ds.Tables("kebiao").Rows(i + 1).Item(5) <> "――――" Then
                                                        lblyouke2.Text = ds.Tables("kebiao").Rows(i + 1).Item(5)
                                                        lblyouke2.ForeColor = Drawing.Color.Red
                                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                                    Else
                                                        lblyouke2.Text = "您没课！"
                                                        lblyouke2.ForeColor = Drawing.Color.Green
                                                        lblyouke2.Visible = True
                                                    End If
                                                ' Thursday, odd week: column 6 for both rows. The
                                                ' next period's name in lbljijiang comes from row i
                                                ' + 1 column 2 and is set before this Select.
                                                Case DayOfWeek.Thursday
                                                    If ds.Tables("kebiao").Rows(i).Item(6) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(6)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                    If ds.Tables("kebiao").Rows(i + 1).Item(6) <> "――――" Then
                                                        lblyouke2.Text = ds.Tables("kebiao").Rows(i + 1).Item(6)
                                                        lblyouke2.ForeColor = Drawing.Color.Red
                                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                                    Else
                                                        lblyouke2.Text = "您没课！"
                                                        lblyouke2.ForeColor = Drawing.Color.Green
                                                        lblyouke2.Visible = True
                                                    End If
                                                ' Friday, odd week: column 7 for both rows. A class
                                                ' in row i and ―――― in row i + 1 give a blinking red
                                                ' current class and a steady green no-class message.
                                                Case DayOfWeek.Friday
                                                    If ds.Tables("kebiao").Rows(i).Item(7) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(7)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                    If ds.Tables("kebiao").Rows(i + 1).Item(7) <> "――――" Then
                                                        lblyouke2.Text = ds.Tables("kebiao").Rows(i + 1).Item(7)
                                                        lblyouke2.ForeColor = Drawing.Color.Red
                                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                                    Else
                                                        lblyouke2.Text = "您没课！"
                                                        lblyouke2.ForeColor = Drawing.Color.Green
                                                        lblyouke2.Visible = True
                                                    End If
                                                ' Saturday, odd week: column 8 for both rows.
                                                Case DayOfWeek.Saturday
                                                    If ds.Tables("kebiao").Rows(i).Item(8) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(8)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                    If ds.Tables("kebiao").Rows(i + 1).Item(8) <> "――――" Then
                                                        lblyouke2.Text = ds.Tables("kebiao").Rows(i + 1).Item(8)
                                                        lblyouke2.ForeColor = Drawing.Color.Red
                                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                                    Else
                                                        lblyouke2.Text = "您没课！"
                                                        lblyouke2.ForeColor = Drawing.Color.Green
                                                        lblyouke2.Visible = True
                                                    End If
                                                ' Sunday, odd week: column 9 for both rows, even
                                                ' though DayOfWeek.Sunday is 0.
                                                Case DayOfWeek.Sunday
                                                    If ds.Tables("kebiao").Rows(i).Item(9) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(9)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                    If ds.Tables("kebiao").Rows(i + 1).Item(9) <> "――――" Then
                                                        lblyouke2.Text = ds.Tables("kebiao").Rows(i + 1).Item(9)
                                                        lblyouke2.ForeColor = Drawing.Color.Red
                                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                                    Else
                                                        lblyouke2.Text = "您没课！"
                                                        lblyouke2.ForeColor = Drawing.Color.Green
                                                        lblyouke2.Visible = True
                                                    End If
                                            End Select
                                        ElseIf lbldanshuang.Text = "双周" Then
                                            ' In even weeks both rows use columns 10 to 16.
                                            Select Case jinshi.AddSeconds(Val(shijianyanchi)).DayOfWeek
                                                ' Monday, even week: column 10 for both rows. With
                                                ' the split on, a period filled only in columns 3 to
                                                ' 9 shows 您没课！ throughout even weeks.
                                                Case DayOfWeek.Monday
                                                    If ds.Tables("kebiao").Rows(i).Item(10) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(10)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                    If ds.Tables("kebiao").Rows(i + 1).Item(10) <> "――――" Then
                                                        lblyouke2.Text = ds.Tables("kebiao").Rows(i + 1).Item(10)
                                                        lblyouke2.ForeColor = Drawing.Color.Red
                                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                                    Else
                                                        lblyouke2.Text = "您没课！"
                                                        lblyouke2.ForeColor = Drawing.Color.Green
                                                        lblyouke2.Visible = True
                                                    End If
                                                ' Tuesday, even week: column 11 for both rows.
                                                ' Example: i = 0 during the first period of a
                                                ' Tuesday in week 2 reads row 0 and row 1 at column
                                                ' 11.
                                                Case DayOfWeek.Tuesday
                                                    If ds.Tables("kebiao").Rows(i).Item(11) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(11)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                    If ds.Tables("kebiao").Rows(i + 1).Item(11) <> "――――" Then
                                                        lblyouke2.Text = ds.Tables("kebiao").Rows(i + 1).Item(11)
                                                        lblyouke2.ForeColor = Drawing.Color.Red
                                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                                    Else
                                                        lblyouke2.Text = "您没课！"
                                                        lblyouke2.ForeColor = Drawing.Color.Green
                                                        lblyouke2.Visible = True
                                                    End If
                                                ' Wednesday, even week: column 12 for both rows.
                                                Case DayOfWeek.Wednesday
                                                    If ds.Tables("kebiao").Rows(i).Item(12) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(12)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                    If ds.Tables("kebiao").Rows(i + 1).Item(12) <> "――――" Then
                                                        lblyouke2.Text = ds.Tables("kebiao").Rows(i + 1).Item(12)
                                                        lblyouke2.ForeColor = Drawing.Color.Red
                                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                                    Else
                                                        lblyouke2.Text = "您没课！"
                                                        lblyouke2.ForeColor = Drawing.Color.Green
                                                        lblyouke2.Visible = True
                                                    End If
                                                ' Thursday, even week: column 13 for both rows.
                                                Case DayOfWeek.Thursday
                                                    If ds.Tables("kebiao").Rows(i).Item(13) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(13)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                    If ds.Tables("kebiao").Rows(i + 1).Item(13) <> "――――" Then
                                                        lblyouke2.Text = ds.Tables("kebiao").Rows(i + 1).Item(13)
                                                        lblyouke2.ForeColor = Drawing.Color.Red
                                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                                    Else
                                                        lblyouke2.Text = "您没课！"
                                                        lblyouke2.ForeColor = Drawing.Color.Green
                                                        lblyouke2.Visible = True
                                                    End If
                                                ' Friday, even week: column 14 for both rows.
                                                Case DayOfWeek.Friday
                                                    If ds.Tables("kebiao").Rows(i).Item(14) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(14)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                    If ds.Tables("kebiao").Rows(i + 1).Item(14) <> "――――" Then
                                                        lblyouke2.Text = ds.Tables("kebiao").Rows(i + 1).Item(14)
                                                        lblyouke2.ForeColor = Drawing.Color.Red
                                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                                    Else
                                                        lblyouke2.Text = "您没课！"
                                                        lblyouke2.ForeColor = Drawing.Color.Green
                                                        lblyouke2.Visible = True
                                                    End If
                                                ' Saturday, even week: column 15 for both rows.
                                                Case DayOfWeek.Saturday
                                                    If ds.Tables("kebiao").Rows(i).Item(15) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(15)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                    If ds.Tables("kebiao").Rows(i + 1).Item(15) <> "――――" Then
                                                        lblyouke2.Text = ds.Tables("kebiao").Rows(i + 1).Item(15)
                                                        lblyouke2.ForeColor = Drawing.Color.Red
                                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                                    Else
                                                        lblyouke2.Text = "您没课！"
                                                        lblyouke2.ForeColor = Drawing.Color.Green
                                                        lblyouke2.Visible = True
                                                    End If
                                                ' Sunday, even week: column 16 for both rows. Both
                                                ' rows must reach that column, or Item throws.
                                                Case DayOfWeek.Sunday
                                                    If ds.Tables("kebiao").Rows(i).Item(16) <> "――――" Then
                                                        lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(16)
                                                        lblyouke1.ForeColor = Drawing.Color.Red
                                                        lblyouke1.Visible = Not (lblyouke1.Visible)
                                                    Else
                                                        lblyouke1.Text = "您没课！"
                                                        lblyouke1.ForeColor = Drawing.Color.Green
                                                        lblyouke1.Visible = True
                                                    End If
                                                    If ds.Tables("kebiao").Rows(i + 1).Item(16) <> "――――" Then
                                                        lblyouke2.Text = ds.Tables("kebiao").Rows(i + 1).Item(16)
                                                        lblyouke2.ForeColor = Drawing.Color.Red
                                                        lblyouke2.Visible = Not (lblyouke2.Visible)
                                                    Else
                                                        lblyouke2.Text = "您没课！"
                                                        lblyouke2.ForeColor = Drawing.Color.Green
                                                        lblyouke2.Visible = True
                                                    End If
                                            End Select
                                        End If
                                    Else
                                        ' Without the parity split, both rows use columns 3 to 9
                                        ' every week.
                                        Select Case jinshi.AddSeconds(Val(shijianyanchi)).DayOfWeek
                                            ' Monday reads column 3 for both rows. Columns 10 to
                                            ' 16 may hold anything without effect here.
                                            Case DayOfWeek.Monday
                                                If ds.Tables("kebiao").Rows(i).Item(3) <> "――――" Then
                                                    lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(3)
                                                    lblyouke1.ForeColor = Drawing.Color.Red
                                                    lblyouke1.Visible = Not (lblyouke1.Visible)
                                                Else
                                                    lblyouke1.Text = "您没课！"
                                                    lblyouke1.ForeColor = Drawing.Color.Green
                                                    lblyouke1.Visible = True
                                                End If
                                                If ds.Tables("kebiao").Rows(i + 1).Item(3) <> "――――" Then
                                                    lblyouke2.Text = ds.Tables("kebiao").Rows(i + 1).Item(3)
                                                    lblyouke2.ForeColor = Drawing.Color.Red
                                                    lblyouke2.Visible = Not (lblyouke2.Visible)
                                                Else
                                                    lblyouke2.Text = "您没课！"
                                                    lblyouke2.ForeColor = Drawing.Color.Green
                                                    lblyouke2.Visible = True
                                                End If
                                            ' Tuesday reads column 4 for both rows in every week.
                                            ' Example: i = 1 on a Tuesday of week 8 reads row 1
                                            ' and row 2 at column 4.
                                            Case DayOfWeek.Tuesday
                                                If ds.Tables("kebiao").Rows(i).Item(4) <> "――――" Then
                                                    lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(4)
                                                    lblyouke1.ForeColor = Drawing.Color.Red
                                                    lblyouke1.Visible = Not (lblyouke1.Visible)
                                                Else
                                                    lblyouke1.Text = "您没课！"
                                                    lblyouke1.ForeColor = Drawing.Color.Green
                                                    lblyouke1.Visible = True
                                                End If
                                                If ds.Tables("kebiao").Rows(i + 1).Item(4) <> "――――" Then
                                                    lblyouke2.Text = ds.Tables("kebiao").Rows(i + 1).Item(4)
                                                    lblyouke2.ForeColor = Drawing.Color.Red
                                                    lblyouke2.Visible = Not (lblyouke2.Visible)
                                                Else
                                                    lblyouke2.Text = "您没课！"
                                                    lblyouke2.ForeColor = Drawing.Color.Green
                                                    lblyouke2.Visible = True
                                                End If
                                            ' Wednesday reads column 5 for both rows in every
                                            ' week.
                                            Case DayOfWeek.Wednesday
                                                If ds.Tables("kebiao").Rows(i).Item(5) <> "――――" Then
                                                    lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(5)
                                                    lblyouke1.ForeColor = Drawing.Color.Red
                                                    lblyouke1.Visible = Not (lblyouke1.Visible)
                                                Else
                                                    lblyouke1.Text = "您没课！"
                                                    lblyouke1.ForeColor = Drawing.Color.Green
                                                    lblyouke1.Visible = True
                                                End If
                                                If ds.Tables("kebiao").Rows(i + 1).Item(5) <> "――――" Then
                                                    lblyouke2.Text = ds.Tables("kebiao").Rows(i + 1).Item(5)
                                                    lblyouke2.ForeColor = Drawing.Color.Red
                                                    lblyouke2.Visible = Not (lblyouke2.Visible)
                                                Else
                                                    lblyouke2.Text = "您没课！"
                                                    lblyouke2.ForeColor = Drawing.Color.Green
                                                    lblyouke2.Visible = True
                                                End If
                                            ' Thursday reads column 6 for both rows in every week.
                                            Case DayOfWeek.Thursday
                                                If ds.Tables("kebiao").Rows(i).Item(6) <> "――――" Then
                                                    lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(6)
                                                    lblyouke1.ForeColor = Drawing.Color.Red
                                                    lblyouke1.Visible = Not (lblyouke1.Visible)
                                                Else
                                                    lblyouke1.Text = "您没课！"
                                                    lblyouke1.ForeColor = Drawing.Color.Green
                                                    lblyouke1.Visible = True
                                                End If
                                                If ds.Tables("kebiao").Rows(i + 1).Item(6) <> "――――" Then
                                                    lblyouke2.Text = ds.Tables("kebiao").Rows(i + 1).Item(6)
                                                    lblyouke2.ForeColor = Drawing.Color.Red
                                                    lblyouke2.Visible = Not (lblyouke2.Visible)
                                                Else
                                                    lblyouke2.Text = "您没课！"
                                                    lblyouke2.ForeColor = Drawing.Color.Green
                                                    lblyouke2.Visible = True
                                                End If
                                            ' Friday reads column 7 for both rows in every week.
                                            Case DayOfWeek.Friday
                                                If ds.Tables("kebiao").Rows(i).Item(7) <> "――――" Then
                                                    lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(7)
                                                    lblyouke1.ForeColor = Drawing.Color.Red
                                                    lblyouke1.Visible = Not (lblyouke1.Visible)
                                                Else
                                                    lblyouke1.Text = "您没课！"
                                                    lblyouke1.ForeColor = Drawing.Color.Green
                                                    lblyouke1.Visible = True
                                                End If
                                                If ds.Tables("kebiao").Rows(i + 1).Item(7) <> "――――" Then
                                                    lblyouke2.Text = ds.Tables("kebiao").Rows(i + 1).Item(7)
                                                    lblyouke2.ForeColor = Drawing.Color.Red
                                                    lblyouke2.Visible = Not (lblyouke2.Visible)
                                                Else
                                                    lblyouke2.Text = "您没课！"
                                                    lblyouke2.ForeColor = Drawing.Color.Green
                                                    lblyouke2.Visible = True
                                                End If
                                            ' Saturday reads column 8 for both rows in every week.
                                            Case DayOfWeek.Saturday
                                                If ds.Tables("kebiao").Rows(i).Item(8) <> "――――" Then
                                                    lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(8)
                                                    lblyouke1.ForeColor = Drawing.Color.Red
                                                    lblyouke1.Visible = Not (lblyouke1.Visible)
                                                Else
                                                    lblyouke1.Text = "您没课！"
                                                    lblyouke1.ForeColor = Drawing.Color.Green
                                                    lblyouke1.Visible = True
                                                End If
                                                If ds.Tables("kebiao").Rows(i + 1).Item(8) <> "――――" Then
                                                    lblyouke2.Text = ds.Tables("kebiao").Rows(i + 1).Item(8)
                                                    lblyouke2.ForeColor = Drawing.Color.Red
                                                    lblyouke2.Visible = Not (lblyouke2.Visible)
                                                Else
                                                    lblyouke2.Text = "您没课！"
                                                    lblyouke2.ForeColor = Drawing.Color.Green
                                                    lblyouke2.Visible = True
                                                End If
                                            ' Sunday reads column 9 for both rows in every week.
                                            Case DayOfWeek.Sunday
                                                If ds.Tables("kebiao").Rows(i).Item(9) <> "――――" Then
                                                    lblyouke1.Text = ds.Tables("kebiao").Rows(i).Item(9)
                                                    lblyouke1.ForeColor = Drawing.Color.Red
                                                    lblyouke1.Visible = Not (lblyouke1.Visible)
                                                Else
                                                    lblyouke1.Text = "您没课！"
                                                    lblyouke1.ForeColor = Drawing.Color.Green
                                                    lblyouke1.Visible = True
                                                End If
                                                If ds.Tables("kebiao").Rows(i + 1).Item(9) <> "――――" Then
                                                    lblyouke2.Text = ds.Tables("kebiao").Rows(i + 1).Item(9)
                                                    lblyouke2.ForeColor = Drawing.Color.Red
                                                    lblyouke2.Visible = Not (lblyouke2.Visible)
                                                Else
                                                    lblyouke2.Text = "您没课！"
                                                    lblyouke2.ForeColor = Drawing.Color.Green
                                                    lblyouke2.Visible = True
                                                End If
                                        End Select
                                    End If
                                End If

                                ' kebiaofresh receives index + 1 when the matched period differs
                                ' from kebiaoindex, and kebiaoindex then records the new period,
                                ' so each period change triggers one call.
                                If index <> kebiaoindex Then
                                    ' Example with kebiaoindex left at 2 from the day before. The
                                    ' first tick in row 0 calls kebiaofresh(1) and sets
                                    ' kebiaoindex to 0, and every later tick in row 0 still calls
                                    ' kebiaofresh(1) through the ElseIf. The first tick in row 1
                                    ' calls kebiaofresh(2) and sets kebiaoindex to 1, after which
                                    ' row 1 makes no further calls.
                                    kebiaofresh(index + 1)
                                    kebiaoindex = index
                                ElseIf index = 0 Then
                                    ' While the first period runs, this branch calls
                                    ' kebiaofresh(1) on every tick because index and kebiaoindex
                                    ' both stay 0.
                                    kebiaofresh(index + 1)
                                End If

                                ' Exit For leaves i at the matched row, so the test after the loop
                                ' does not reset index.
                                Exit For
                            End If
                        Next
                        ' A loop that ran to its end without Exit For leaves i equal to
                        ' Rows.Count, which means no period contains the current time, as in a
                        ' break between periods. Index then goes back to 0 so the next tick scans
                        ' every row again instead of starting from the last matched period.
                        If i = ds.Tables("kebiao").Rows.Count Then
                            ' Example: with four rows and the shifted time in the break after row
                            ' 1, the loop from index 1 checks rows 1 to 3, finds none and ends
                            ' with i = 4, so index becomes 0.
                            index = 0
                        End If
                    End If
                End If

                ' Reminders fire tixingtiqian minutes before a period starts. The match compares
                ' the default DateTime.ToString text of the start with that of the shifted time
                ' plus the lead. That text includes seconds but not fractions, so only a tick
                ' within that exact second fires.
                If chktixing.Checked = True Then
                    ' The reminder check runs after whichever schedule branch ran above, so on
                    ' this tick index already reflects a reset to 0 before the day or during a
                    ' break.
                    Dim tixingtime As String
                    ' strtmp depends only on the shifted time and the lead, not on the row, so
                    ' every row in the loop is compared with the same target text.
                    Dim strtmp As String
                    ' Only rows from index onward are checked, so reminders consider the current
                    ' period and the ones after it.
                    For i As Integer = index To ds.Tables("kebiao").Rows.Count - 1
                        ' DateTime.Parse gives today's date at the cell's time, and ToString
                        ' formats it in full. Example: a start of 08:55 becomes today at 08:55:00.
                        tixingtime = DateTime.Parse(ds.Tables("kebiao").Rows(i).Item(0)).ToString
                        ' Example: with tixingtiqian = 5 and no offset, a period starting at 08:00
                        ' matches on the tick at 07:55:00. The parsed start always carries today's
                        ' date, so a lead reaching past midnight never matches.
                        strtmp = jinshi.AddSeconds(Val(shijianyanchi)).AddMinutes(tixingtiqian).ToString

                        ' Example with a 5-minute lead and rows 08:00-08:45 and 08:55-09:40. At
                        ' 08:50:00 the time is in the break, and the loop above has just reset
                        ' index to 0. Row 0's start text does not match, row 1's does, and a
                        ' reminder for 08:55 opens.
                        If tixingtime = strtmp Then
                            ' The reminder column is chosen by the same danshuangflag and parity
                            ' tests as the display, so on the same day a reminder and the class
                            ' label read the same cell.
                            If danshuangflag = "是" Then
                                If lbldanshuang.Text = "单周" Then
                                    ' The weekday comes from the moment being reminded about,
                                    ' while the parity still comes from today's label.
                                    Select Case jinshi.AddSeconds(Val(shijianyanchi)).AddMinutes(tixingtiqian).DayOfWeek
                                        ' Monday, odd week: the reminder opens only when column 3
                                        ' holds a class. An empty slot is skipped and no window
                                        ' appears.
                                        Case DayOfWeek.Monday
                                            If ds.Tables("kebiao").Rows(i).Item(3) <> "――――" Then

                                                ' The reminder text is "start―end", then the period
                                                ' name, then the class, one per line. tixingstr and
                                                ' tixingflag are both set before the form is
                                                ' created.
                                                tixingstr = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & vbNewLine & ds.Tables("kebiao").Rows(i).Item(2)
                                                ' The class cell is added on its own line, and
                                                ' frmtixing puts the whole text into one label.
                                                tixingstr = tixingstr & vbNewLine & ds.Tables("kebiao").Rows(i).Item(3)

                                                ' tixingflag 1 makes frmtixing's Load show tixingstr
                                                ' and, when mp3tixing is 1, play shengyindizhi
                                                ' through that form's own player, separate from this
                                                ' form's wmp1.
                                                tixingflag = 1
                                                ' A new reminder form is created for each match.
                                                ' Nothing here closes or reuses a form shown
                                                ' earlier.
                                                Dim tixingfrm As New frmtixing
                                                ' Show is not modal, so the tick continues at once.
                                                ' Each window stays until it is closed, so several
                                                ' reminders can be open together.
                                                tixingfrm.Show()
                                            End If
                                        ' Tuesday reminders in odd weeks read column 4. Example:
                                        ' with a 10-minute lead, a period at 14:00 on a Tuesday of
                                        ' week 3 opens its window on the 13:50:00 tick if column 4
                                        ' holds a class.
                                        Case DayOfWeek.Tuesday
                                            If ds.Tables("kebiao").Rows(i).Item(4) <> "――――" Then

                                                tixingstr = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & vbNewLine & ds.Tables("kebiao").Rows(i).Item(2)
                                                tixingstr = tixingstr & vbNewLine & ds.Tables("kebiao").Rows(i).Item(4)

                                                tixingflag = 1
                                                Dim tixingfrm As New frmtixing
                                                tixingfrm.Show()
                                            End If
                                        ' Wednesday reminders in odd weeks read column 5. The
                                        ' times on the first line are the cells as stored, for
                                        ' example 08:55―09:40.
                                        Case DayOfWeek.Wednesday
                                            If ds.Tables("kebiao").Rows(i).Item(5) <> "――――" Then

                                                tixingstr = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & vbNewLine & ds.Tables("kebiao").Rows(i).Item(2)
                                                tixingstr = tixingstr & vbNewLine & ds.Tables("kebiao").Rows(i).Item(5)


                                                tixingflag = 1
                                                Dim tixingfrm As New frmtixing
                                                tixingfrm.Show()
                                            End If
                                        ' Thursday reminders in odd weeks read column 6.
                                        Case DayOfWeek.Thursday
                                            If ds.Tables("kebiao").Rows(i).Item(6) <> "――――" Then

                                                tixingstr = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & vbNewLine & ds.Tables("kebiao").Rows(i).Item(2)
                                                tixingstr = tixingstr & vbNewLine & ds.Tables("kebiao").Rows(i).Item(6)


                                                tixingflag = 1
                                                Dim tixingfrm As New frmtixing
                                                tixingfrm.Show()
                                            End If
                                        ' Friday reminders in odd weeks read column 7.
                                        Case DayOfWeek.Friday
                                            If ds.Tables("kebiao").Rows(i).Item(7) <> "――――" Then

                                                tixingstr = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & vbNewLine & ds.Tables("kebiao").Rows(i).Item(2)
                                                tixingstr = tixingstr & vbNewLine & ds.Tables("kebiao").Rows(i).Item(7)

                                                tixingflag = 1
                                                Dim tixingfrm As New frmtixing
                                                tixingfrm.Show()
                                            End If
                                        ' Saturday reminders in odd weeks read column 8.
                                        Case DayOfWeek.Saturday
                                            If ds.Tables("kebiao").Rows(i).Item(8) <> "――――" Then

                                                tixingstr = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & vbNewLine & ds.Tables("kebiao").Rows(i).Item(2)
                                                tixingstr = tixingstr & vbNewLine & ds.Tables("kebiao").Rows(i).Item(8)
                                                tixingflag = 1
                                                Dim tixingfrm As New frmtixing
                                                tixingfrm.Show()
                                            End If
                                        ' Sunday reminders in odd weeks read column 9, as the
                                        ' display does.
                                        Case DayOfWeek.Sunday
                                            If ds.Tables("kebiao").Rows(i).Item(9) <> "――――" Then

                                                tixingstr = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & vbNewLine & ds.Tables("kebiao").Rows(i).Item(2)
                                                tixingstr = tixingstr & vbNewLine & ds.Tables("kebiao").Rows(i).Item(9)
                                                tixingflag = 1
                                                Dim tixingfrm As New frmtixing
                                                tixingfrm.Show()
                                            End If
                                    End Select
                                ElseIf lbldanshuang.Text = "双周" Then
                                    ' Even-week reminders read columns 10 to 16, the same columns
                                    ' as the even-week display.
                                    Select Case jinshi.AddSeconds(Val(shijianyanchi)).AddMinutes(tixingtiqian).DayOfWeek
                                        ' Monday reminders in even weeks read column 10. Example:
                                        ' a 5-minute lead and a period at 08:00 on a Monday of
                                        ' week 2 open a window on the 07:55:00 tick if row 0
                                        ' column 10 holds a class.
                                        Case DayOfWeek.Monday
                                            If ds.Tables("kebiao").Rows(i).Item(10) <> "――――" Then

                                                tixingstr = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & vbNewLine & ds.Tables("kebiao").Rows(i).Item(2)
                                                tixingstr = tixingstr & vbNewLine & ds.Tables("kebiao").Rows(i).Item(10)

                                                tixingflag = 1
                                                Dim tixingfrm As New frmtixing
                                                tixingfrm.Show()
                                            End If
                                        ' Tuesday reminders in even weeks read column 11.
                                        Case DayOfWeek.Tuesday
                                            If ds.Tables("kebiao").Rows(i).Item(11) <> "――――" Then

                                                tixingstr = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & vbNewLine & ds.Tables("kebiao").Rows(i).Item(2)
                                                tixingstr = tixingstr & vbNewLine & ds.Tables("kebiao").Rows(i).Item(11)

                                                tixingflag = 1
                                                Dim tixingfrm As New frmtixing
                                                tixingfrm.Show()
                                            End If
                                        ' Wednesday reminders in even weeks read column 12.
                                        Case DayOfWeek.Wednesday
                                            If ds.Tables("kebiao").Rows(i).Item(12) <> "――――" Then

                                                tixingstr = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & vbNewLine & ds.Tables("kebiao").Rows(i).Item(2)
                                                tixingstr = tixingstr & vbNewLine & ds.Tables("kebiao").Rows(i).Item(12)

                                                tixingflag = 1
                                                Dim tixingfrm As New frmtixing
                                                tixingfrm.Show()
                                            End If
                                        ' Thursday reminders in even weeks read column 13.
                                        Case DayOfWeek.Thursday
                                            If ds.Tables("kebiao").Rows(i).Item(13) <> "――――" Then

                                                tixingstr = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & vbNewLine & ds.Tables("kebiao").Rows(i).Item(2)
                                                tixingstr = tixingstr & vbNewLine & ds.Tables("kebiao").Rows(i).Item(13)

                                                tixingflag = 1
                                                Dim tixingfrm As New frmtixing
                                                tixingfrm.Show()
                                            End If
                                        ' Friday reminders in even weeks read column 14.
                                        Case DayOfWeek.Friday
                                            If ds.Tables("kebiao").Rows(i).Item(14) <> "――――" Then

                                                tixingstr = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & vbNewLine & ds.Tables("kebiao").Rows(i).Item(2)
                                                tixingstr = tixingstr & vbNewLine & ds.Tables("kebiao").Rows(i).Item(14)

                                                tixingflag = 1
                                                Dim tixingfrm As New frmtixing
                                                tixingfrm.Show()
                                            End If
                                        ' Saturday reminders in even weeks read column 15.
                                        Case DayOfWeek.Saturday
                                            If ds.Tables("kebiao").Rows(i).Item(15) <> "――――" Then

                                                tixingstr = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & vbNewLine & ds.Tables("kebiao").Rows(i).Item(2)
                                                tixingstr = tixingstr & vbNewLine & ds.Tables("kebiao").Rows(i).Item(15)

                                                tixingflag = 1
                                                Dim tixingfrm As New frmtixing
                                                tixingfrm.Show()
                                            End If
                                        ' Sunday reminders in even weeks read column 16.
                                        Case DayOfWeek.Sunday
                                            If ds.Tables("kebiao").Rows(i).Item(16) <> "――――" Then

                                                tixingstr = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & vbNewLine & ds.Tables("kebiao").Rows(i).Item(2)
                                                tixingstr = tixingstr & vbNewLine & ds.Tables("kebiao").Rows(i).Item(16)

                                                tixingflag = 1
                                                Dim tixingfrm As New frmtixing
                                                tixingfrm.Show()
                                            End If
                                    End Select
                                End If
                            Else
                                ' Without the parity split, the reminder uses columns 3 to 9 every
                                ' week.
                                Select Case jinshi.AddSeconds(Val(shijianyanchi)).AddMinutes(tixingtiqian).DayOfWeek
                                    Case DayOfWeek.Monday
                                        ' Monday reminders without the split read column 3, and an
                                        ' empty slot opens no window.
                                        If ds.Tables("kebiao").Rows(i).Item(3) <> "――――" Then

                                            tixingstr = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & vbNewLine & ds.Tables("kebiao").Rows(i).Item(2)
                                            tixingstr = tixingstr & vbNewLine & ds.Tables("kebiao").Rows(i).Item(3)

                                            tixingflag = 1
                                            Dim tixingfrm As New frmtixing
                                            tixingfrm.Show()
                                        End If
                                    ' Tuesday reminders without the split read column 4 in every
                                    ' week.
                                    Case DayOfWeek.Tuesday
                                        If ds.Tables("kebiao").Rows(i).Item(4) <> "――――" Then

                                            tixingstr = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & vbNewLine & ds.Tables("kebiao").Rows(i).Item(2)
                                            tixingstr = tixingstr & vbNewLine & ds.Tables("kebiao").Rows(i).Item(4)

                                            tixingflag = 1
                                            Dim tixingfrm As New frmtixing
                                            tixingfrm.Show()
                                        End If
                                    ' Wednesday reminders without the split read column 5 in every
                                    ' week.
                                    Case DayOfWeek.Wednesday
                                        If ds.Tables("kebiao").Rows(i).Item(5) <> "――――" Then

                                            tixingstr = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & vbNewLine & ds.Tables("kebiao").Rows(i).Item(2)
                                            tixingstr = tixingstr & vbNewLine & ds.Tables("kebiao").Rows(i).Item(5)

                                            tixingflag = 1
                                            Dim tixingfrm As New frmtixing
                                            tixingfrm.Show()
                                        End If
                                    ' Thursday reminders without the split read column 6 in every
                                    ' week.
                                    Case DayOfWeek.Thursday
                                        If ds.Tables("kebiao").Rows(i).Item(6) <> "――――" Then

                                            tixingstr = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & vbNewLine & ds.Tables("kebiao").Rows(i).Item(2)
                                            tixingstr = tixingstr & vbNewLine & ds.Tables("kebiao").Rows(i).Item(6)

                                            tixingflag = 1
                                            Dim tixingfrm As New frmtixing
                                            tixingfrm.Show()
                                        End If
                                    ' Friday reminders without the split read column 7 in every
                                    ' week.
                                    Case DayOfWeek.Friday
                                        If ds.Tables("kebiao").Rows(i).Item(7) <> "――――" Then

                                            tixingstr = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & vbNewLine & ds.Tables("kebiao").Rows(i).Item(2)
                                            tixingstr = tixingstr & vbNewLine & ds.Tables("kebiao").Rows(i).Item(7)

                                            tixingflag = 1
                                            Dim tixingfrm As New frmtixing
                                            tixingfrm.Show()
                                        End If
                                    ' Saturday reminders without the split read column 8 in every
                                    ' week.
                                    Case DayOfWeek.Saturday
                                        If ds.Tables("kebiao").Rows(i).Item(8) <> "――――" Then

                                            tixingstr = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & vbNewLine & ds.Tables("kebiao").Rows(i).Item(2)
                                            tixingstr = tixingstr & vbNewLine & ds.Tables("kebiao").Rows(i).Item(8)

                                            tixingflag = 1
                                            Dim tixingfrm As New frmtixing
                                            tixingfrm.Show()
                                        End If
                                    ' Sunday reminders without the split read column 9 in every
                                    ' week.
                                    Case DayOfWeek.Sunday
                                        If ds.Tables("kebiao").Rows(i).Item(9) <> "――――" Then

                                            tixingstr = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & vbNewLine & ds.Tables("kebiao").Rows(i).Item(2)
                                            tixingstr = tixingstr & vbNewLine & ds.Tables("kebiao").Rows(i).Item(9)

                                            tixingflag = 1
                                            Dim tixingfrm As New frmtixing
                                            tixingfrm.Show()
                                        End If
                                End Select
                            End If
                            ' Exit For sits inside the match test, so the loop stops at the first
                            ' row whose start text matches, whether or not that row has a class
                            ' today.
                            Exit For
                        End If
                    Next
                End If

                Dim xiaketime As String
                Dim strtmp1 As String

                ' The closing bell compares the last row's end with the shifted time as default
                ' DateTime text, down to the second. Both carry today's date. This check runs on
                ' every tick that has schedule rows, whichever branch ran above.
                xiaketime = DateTime.Parse(ds.Tables("kebiao").Rows(ds.Tables("kebiao").Rows.Count - 1).Item(1)).ToString
                ' Example: a last end of 10:35 matches the shifted time only on the tick at
                ' 10:35:00. With a 30-second shift, that tick comes when the system clock reads
                ' 10:34:30.
                strtmp1 = jinshi.AddSeconds(Val(shijianyanchi)).ToString

                ' This is the same second in which the off-duty test above still fails. The bell
                ' therefore sounds just before the off-duty branch takes over on the next tick
                ' after that second.
                If xiaketime = strtmp1 Then
                    ' chktishi gates both the period-start bell and this closing bell. chktixing
                    ' gates only the pop-up reminders.
                    If chktishi.Checked = True Then
                        wmp1.URL = tishidizhi
                        ' Unlike the start bell, play is called here without checking whether the
                        ' player is already playing.
                        wmp1.Ctlcontrols.play()
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
        ' This line is outside the Try, so the panel redraws even on a tick that threw.
        Panel1.Refresh()
        ' After yanshiflag is set, the monitor is switched off on the tick where yanshicount
        ' equals exactly 2. That is two ticks later if the count starts at 0. A count already past
        ' 2 does not trigger it.
        If yanshiflag = 1 Then
            ' The count grows on every tick while the flag stays 1. Example: a flag set with the
            ' count at 1 switches the monitor off on the very next tick, while a count that has
            ' already passed 2 keeps growing and the flag is never cleared here.
            yanshicount += 1
            If yanshicount = 2 Then
                ' For SC_MONITORPOWER, an lParam of 2 asks the display to power off. The message
                ' is sent to this form's own window.
                SendMessage(Me.Handle, WM_SYSCOMMAND, SC_MONITORPOWER, 2)
                ' Clearing the flag makes this a single shot. yanshicount is left at its current
                ' value.
                yanshiflag = 0
            End If
        End If

    End Sub

End Class
