' Fills the listkebiao list box with one formatted line per row of the "kebiao" table in the
' form's DataSet ds, for the day of the week the clock gives. kebiaofresh first picks a column
' set: columns 3 to 9 normally, or columns 10 to 16 when danshuangflag is "是" and lbldanshuang
' shows "双周". It then takes the column for the current day and walks the rows from a start index.
' Each shown line joins columns 0, 1 and 2, pads them to a display width of 27 and appends that
' day's cell. Rows whose cell holds "――――" are skipped. The list is cleared first, so each call
' replaces the list's contents rather than adding to them.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Management

Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the list from row index onward. An index of 0 takes every row. An index at or past
    ''' the row count leaves the list empty, because each For loop then runs zero times. As a Byte,
    ''' index cannot go above 255. The week choice is not worked out here but read from
    ''' lbldanshuang's text, so that label must already be set for the split columns to be used.
    ''' </summary>
    Public Sub kebiaofresh(ByVal index As Byte)
        ' i walks the table rows and j walks the characters of the line being measured; every case
        ' block reuses both.
        Dim i, j As Integer
        ' l holds the measured display width of the prefix. As a Byte it cannot go past 255.
        Dim l As Byte
        ' s builds each line in turn: first the prefix from columns 0 to 2, then the padding and
        ' the day's cell.
        Dim s As String
        ' The clear runs before any branch. A call that matches no branch, such as danshuangflag
        ' "是" with a label other than "单周" or "双周", therefore ends with an empty list.
        Me.listkebiao.Items.Clear()
        ' Only the exact text "是" turns on the week split. Any other value falls to the Else
        ' branch, which reads columns 3 to 9 whatever the label shows.
        If danshuangflag = "是" Then
            ' "单周" reads the same columns 3 to 9 as the unsplit schedule, while "双周" reads columns
            ' 10 to 16. The comparisons are exact, so a label with extra spaces matches neither
            ' branch and nothing is listed.
            If lbldanshuang.Text = "单周" Then
                ' The day comes from the clock shifted by shijianyanchi seconds. Val yields 0 for
                ' text that does not start with a number, so such a setting leaves the clock
                ' unshifted. A shift that crosses midnight changes the day, and so changes the
                ' column that is read.
                Select Case Now.AddSeconds(Val(shijianyanchi)).DayOfWeek
                    ' Monday reads column 3, and each later day moves one column right, ending
                    ' with Sunday at column 9.
                    Case DayOfWeek.Monday
                        ' Rows are taken in table order from index to the last row, so the list
                        ' keeps the order in which the table was filled.
                        For i = index To ds.Tables("kebiao").Rows.Count - 1
                            ' A cell equal to "――――" drops the whole row for this day rather than
                            ' showing it with an empty entry.
                            If ds.Tables("kebiao").Rows(i).Item(3) <> "――――" Then
                                ' The prefix is column 0, the separator "―", column 1, two spaces
                                ' and column 2. For example, with columns 0 to 2 holding "1", "2"
                                ' and "AB", s becomes "1―2  AB", which is seven characters long.
                                s = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & "  " & ds.Tables("kebiao").Rows(i).Item(2)
                                ' l is shared across rows, so it must restart at zero before each
                                ' row is measured.
                                l = 0
                                ' Mid and Len are one-based, so j runs from 1 up to and including
                                ' the character count.
                                For j = 1 To Len(s)
                                    ' Asc converts through the system's ANSI code page. A
                                    ' character that maps to one byte gives 0 to 255 and counts as
                                    ' one column, while any other result counts as two. Tracing
                                    ' "1―2  AB": if the separator counts as two, l ends at 8
                                    ' rather than 7.
                                    If Asc(Mid(s, j, 1)) >= 0 And Asc(Mid(s, j, 1)) <= 255 Then
                                        l += 1
                                    Else
                                        l += 2
                                    End If
                                Next
                                ' Space pads the prefix out to 27 columns so the day cells start
                                ' in the same place: with l = 8, Space(19) is added. The prefix
                                ' must measure no more than 27, because Space takes no negative
                                ' count.
                                s &= Space(27 - l) & ds.Tables("kebiao").Rows(i).Item(3)
                                ' Each kept row adds one item and skipped rows add none, so list
                                ' positions do not match row numbers once any row is skipped.
                                Me.listkebiao.Items.Add(s)
                            End If
                        Next

                    ' Tuesday reads column 4; apart from that column, the block is the same as
                    ' Monday's.
                    Case DayOfWeek.Tuesday
                        For i = index To ds.Tables("kebiao").Rows.Count - 1
                            If ds.Tables("kebiao").Rows(i).Item(4) <> "――――" Then
                                s = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & "  " & ds.Tables("kebiao").Rows(i).Item(2)
                                l = 0
                                For j = 1 To Len(s)
                                    If Asc(Mid(s, j, 1)) >= 0 And Asc(Mid(s, j, 1)) <= 255 Then
                                        l += 1
                                    Else
                                        l += 2
                                    End If
                                Next
                                s &= Space(27 - l) & ds.Tables("kebiao").Rows(i).Item(4)
                                Me.listkebiao.Items.Add(s)
                            End If
                        Next
                    ' Wednesday reads column 5.
                    Case DayOfWeek.Wednesday
                        For i = index To ds.Tables("kebiao").Rows.Count - 1
                            If ds.Tables("kebiao").Rows(i).Item(5) <> "――――" Then
                                s = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & "  " & ds.Tables("kebiao").Rows(i).Item(2)
                                l = 0
                                For j = 1 To Len(s)
                                    If Asc(Mid(s, j, 1)) >= 0 And Asc(Mid(s, j, 1)) <= 255 Then
                                        l += 1
                                    Else
                                        l += 2
                                    End If
                                Next
                                s &= Space(27 - l) & ds.Tables("kebiao").Rows(i).Item(5)
                                Me.listkebiao.Items.Add(s)
                            End If
                        Next
                    ' Thursday reads column 6.
                    Case DayOfWeek.Thursday
                        For i = index To ds.Tables("kebiao").Rows.Count - 1
                            If ds.Tables("kebiao").Rows(i).Item(6) <> "――――" Then
                                s = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & "  " & ds.Tables("kebiao").Rows(i).Item(2)
                                l = 0
                                For j = 1 To Len(s)
                                    If Asc(Mid(s, j, 1)) >= 0 And Asc(Mid(s, j, 1)) <= 255 Then
                                        l += 1
                                    Else
                                        l += 2
                                    End If
                                Next
                                s &= Space(27 - l) & ds.Tables("kebiao").Rows(i).Item(6)
                                Me.listkebiao.Items.Add(s)
                            End If
                        Next
                    ' Friday reads column 7.
                    Case DayOfWeek.Friday
                        For i = index To ds.Tables("kebiao").Rows.Count - 1
                            If ds.Tables("kebiao").Rows(i).Item(7) <> "――――" Then
                                s = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & "  " & ds.Tables("kebiao").Rows(i).Item(2)
                                l = 0
                                For j = 1 To Len(s)
                                    If Asc(Mid(s, j, 1)) >= 0 And Asc(Mid(s, j, 1)) <= 255 Then
                                        l += 1
                                    Else
                                        l += 2
                                    End If
                                Next
                                s &= Space(27 - l) & ds.Tables("kebiao").Rows(i).Item(7)
                                Me.listkebiao.Items.Add(s)
                            End If
                        Next
                    ' Saturday reads column 8.
                    Case DayOfWeek.Saturday
                        For i = index To ds.Tables("kebiao").Rows.Count - 1
                            If ds.Tables("kebiao").Rows(i).Item(8) <> "――――" Then
                                s = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & "  " & ds.Tables("kebiao").Rows(i).Item(2)
                                l = 0
                                For j = 1 To Len(s)
                                    If Asc(Mid(s, j, 1)) >= 0 And Asc(Mid(s, j, 1)) <= 255 Then
                                        l += 1
                                    Else
                                        l += 2
                                    End If
                                Next
                                s &= Space(27 - l) & ds.Tables("kebiao").Rows(i).Item(8)
                                Me.listkebiao.Items.Add(s)
                            End If
                        Next
                    ' DayOfWeek.Sunday has the value 0 in .NET, but here it maps to the last
                    ' column, 9, so the columns run Monday to Sunday rather than in the enum's
                    ' order.
                    Case DayOfWeek.Sunday
                        For i = index To ds.Tables("kebiao").Rows.Count - 1
                            If ds.Tables("kebiao").Rows(i).Item(9) <> "――――" Then
                                s = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & "  " & ds.Tables("kebiao").Rows(i).Item(2)
                                l = 0
                                For j = 1 To Len(s)
                                    If Asc(Mid(s, j, 1)) >= 0 And Asc(Mid(s, j, 1)) <= 255 Then
                                        l += 1
                                    Else
                                        l += 2
                                    End If
                                Next
                                s &= Space(27 - l) & ds.Tables("kebiao").Rows(i).Item(9)
                                Me.listkebiao.Items.Add(s)
                            End If
                        Next
                End Select
            ElseIf lbldanshuang.Text = "双周" Then
                ' The clock is shifted the same way as in the "单周" branch. In this set each day
                ' sits seven columns past its "单周" column.
                Select Case Now.AddSeconds(Val(shijianyanchi)).DayOfWeek
                    Case DayOfWeek.Monday
                        For i = index To ds.Tables("kebiao").Rows.Count - 1
                            ' Monday of the "双周" set is column 10, which is Monday's column 3 plus
                            ' 7.
                            If ds.Tables("kebiao").Rows(i).Item(10) <> "――――" Then
                                s = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & "  " & ds.Tables("kebiao").Rows(i).Item(2)
                                l = 0
                                For j = 1 To Len(s)
                                    If Asc(Mid(s, j, 1)) >= 0 And Asc(Mid(s, j, 1)) <= 255 Then
                                        l += 1
                                    Else
                                        l += 2
                                    End If
                                Next
                                ' Column 2 counts toward the 27 as well, so a longer entry there
                                ' leaves less padding. For example, a prefix measuring 20 gets
                                ' Space(7) before column 10's text.
                                s &= Space(27 - l) & ds.Tables("kebiao").Rows(i).Item(10)
                                Me.listkebiao.Items.Add(s)
                            End If
                        Next

                    ' Tuesday of the "双周" set reads column 11.
                    Case DayOfWeek.Tuesday
                        For i = index To ds.Tables("kebiao").Rows.Count - 1
                            If ds.Tables("kebiao").Rows(i).Item(11) <> "――――" Then
                                s = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & "  " & ds.Tables("kebiao").Rows(i).Item(2)
                                l = 0
                                For j = 1 To Len(s)
                                    If Asc(Mid(s, j, 1)) >= 0 And Asc(Mid(s, j, 1)) <= 255 Then
                                        l += 1
                                    Else
                                        l += 2
                                    End If
                                Next
                                s &= Space(27 - l) & ds.Tables("kebiao").Rows(i).Item(11)
                                Me.listkebiao.Items.Add(s)
                            End If
                        Next
                    ' Wednesday of the "双周" set reads column 12.
                    Case DayOfWeek.Wednesday
                        For i = index To ds.Tables("kebiao").Rows.Count - 1
                            If ds.Tables("kebiao").Rows(i).Item(12) <> "――――" Then
                                s = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & "  " & ds.Tables("kebiao").Rows(i).Item(2)
                                l = 0
                                For j = 1 To Len(s)
                                    If Asc(Mid(s, j, 1)) >= 0 And Asc(Mid(s, j, 1)) <= 255 Then
                                        l += 1
                                    Else
                                        l += 2
                                    End If
                                Next
                                s &= Space(27 - l) & ds.Tables("kebiao").Rows(i).Item(12)
                                Me.listkebiao.Items.Add(s)
                            End If
                        Next
                    ' Thursday of the "双周" set reads column 13.
                    Case DayOfWeek.Thursday
                        For i = index To ds.Tables("kebiao").Rows.Count - 1
                            If ds.Tables("kebiao").Rows(i).Item(13) <> "――――" Then
                                s = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & "  " & ds.Tables("kebiao").Rows(i).Item(2)
                                l = 0
                                For j = 1 To Len(s)
                                    If Asc(Mid(s, j, 1)) >= 0 And Asc(Mid(s, j, 1)) <= 255 Then
                                        l += 1
                                    Else
                                        l += 2
                                    End If
                                Next
                                s &= Space(27 - l) & ds.Tables("kebiao").Rows(i).Item(13)
                                Me.listkebiao.Items.Add(s)
                            End If
                        Next
                    ' Friday of the "双周" set reads column 14.
                    Case DayOfWeek.Friday
                        For i = index To ds.Tables("kebiao").Rows.Count - 1
                            If ds.Tables("kebiao").Rows(i).Item(14) <> "――――" Then
                                s = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & "  " & ds.Tables("kebiao").Rows(i).Item(2)
                                l = 0
                                For j = 1 To Len(s)
                                    If Asc(Mid(s, j, 1)) >= 0 And Asc(Mid(s, j, 1)) <= 255 Then
                                        l += 1
                                    Else
                                        l += 2
                                    End If
                                Next
                                s &= Space(27 - l) & ds.Tables("kebiao").Rows(i).Item(14)
                                Me.listkebiao.Items.Add(s)
                            End If
                        Next
                    ' Saturday of the "双周" set reads column 15.
                    Case DayOfWeek.Saturday
                        For i = index To ds.Tables("kebiao").Rows.Count - 1
                            If ds.Tables("kebiao").Rows(i).Item(15) <> "――――" Then
                                s = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & "  " & ds.Tables("kebiao").Rows(i).Item(2)
                                l = 0
                                For j = 1 To Len(s)
                                    If Asc(Mid(s, j, 1)) >= 0 And Asc(Mid(s, j, 1)) <= 255 Then
                                        l += 1
                                    Else
                                        l += 2
                                    End If
                                Next
                                s &= Space(27 - l) & ds.Tables("kebiao").Rows(i).Item(15)
                                Me.listkebiao.Items.Add(s)
                            End If
                        Next
                    ' Sunday of the "双周" set reads column 16, the highest column read anywhere, so
                    ' this branch needs the table to have at least 17 columns.
                    Case DayOfWeek.Sunday
                        For i = index To ds.Tables("kebiao").Rows.Count - 1
                            If ds.Tables("kebiao").Rows(i).Item(16) <> "――――" Then
                                s = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & "  " & ds.Tables("kebiao").Rows(i).Item(2)
                                l = 0
                                For j = 1 To Len(s)
                                    If Asc(Mid(s, j, 1)) >= 0 And Asc(Mid(s, j, 1)) <= 255 Then
                                        l += 1
                                    Else
                                        l += 2
                                    End If
                                Next
                                s &= Space(27 - l) & ds.Tables("kebiao").Rows(i).Item(16)
                                Me.listkebiao.Items.Add(s)
                            End If
                        Next
                End Select
            End If
        Else
            ' Without the week split, the day alone decides the column, using the same 3 to 9 set
            ' as "单周". Sunday's column 9 then needs the table to have at least 10 columns.
            Select Case Now.AddSeconds(Val(shijianyanchi)).DayOfWeek
                Case DayOfWeek.Monday
                    ' As in the split branches, the loop starts at index, so rows before it are
                    ' never shown.
                    For i = index To ds.Tables("kebiao").Rows.Count - 1
                        ' Monday reads column 3 here, exactly as in the "单周" branch, so the same
                        ' table shows the same list whether the flag is off or the label reads
                        ' "单周".
                        If ds.Tables("kebiao").Rows(i).Item(3) <> "――――" Then
                            s = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & "  " & ds.Tables("kebiao").Rows(i).Item(2)
                            l = 0
                            For j = 1 To Len(s)
                                If Asc(Mid(s, j, 1)) >= 0 And Asc(Mid(s, j, 1)) <= 255 Then
                                    l += 1
                                Else
                                    l += 2
                                End If
                            Next
                            ' Measured text plus padding always totals 27 columns before the day's
                            ' cell, provided the prefix measures no more than 27.
                            s &= Space(27 - l) & ds.Tables("kebiao").Rows(i).Item(3)
                            Me.listkebiao.Items.Add(s)
                        End If
                    Next

                ' Tuesday reads column 4.
                Case DayOfWeek.Tuesday
                    For i = index To ds.Tables("kebiao").Rows.Count - 1
                        If ds.Tables("kebiao").Rows(i).Item(4) <> "――――" Then
                            s = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & "  " & ds.Tables("kebiao").Rows(i).Item(2)
                            l = 0
                            For j = 1 To Len(s)
                                If Asc(Mid(s, j, 1)) >= 0 And Asc(Mid(s, j, 1)) <= 255 Then
                                    l += 1
                                Else
                                    l += 2
                                End If
                            Next
                            s &= Space(27 - l) & ds.Tables("kebiao").Rows(i).Item(4)
                            Me.listkebiao.Items.Add(s)
                        End If
                    Next
                ' Wednesday reads column 5.
                Case DayOfWeek.Wednesday
                    For i = index To ds.Tables("kebiao").Rows.Count - 1
                        If ds.Tables("kebiao").Rows(i).Item(5) <> "――――" Then
                            s = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & "  " & ds.Tables("kebiao").Rows(i).Item(2)
                            l = 0
                            For j = 1 To Len(s)
                                If Asc(Mid(s, j, 1)) >= 0 And Asc(Mid(s, j, 1)) <= 255 Then
                                    l += 1
                                Else
                                    l += 2
                                End If
                            Next
                            s &= Space(27 - l) & ds.Tables("kebiao").Rows(i).Item(5)
                            Me.listkebiao.Items.Add(s)
                        End If
                    Next
                ' Thursday reads column 6.
                Case DayOfWeek.Thursday
                    For i = index To ds.Tables("kebiao").Rows.Count - 1
                        If ds.Tables("kebiao").Rows(i).Item(6) <> "――――" Then
                            s = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & "  " & ds.Tables("kebiao").Rows(i).Item(2)
                            l = 0
                            For j = 1 To Len(s)
                                If Asc(Mid(s, j, 1)) >= 0 And Asc(Mid(s, j, 1)) <= 255 Then
                                    l += 1
                                Else
                                    l += 2
                                End If
                            Next
                            s &= Space(27 - l) & ds.Tables("kebiao").Rows(i).Item(6)
                            Me.listkebiao.Items.Add(s)
                        End If
                    Next
                ' Friday reads column 7.
                Case DayOfWeek.Friday
                    For i = index To ds.Tables("kebiao").Rows.Count - 1
                        If ds.Tables("kebiao").Rows(i).Item(7) <> "――――" Then
                            s = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & "  " & ds.Tables("kebiao").Rows(i).Item(2)
                            l = 0
                            For j = 1 To Len(s)
                                If Asc(Mid(s, j, 1)) >= 0 And Asc(Mid(s, j, 1)) <= 255 Then
                                    l += 1
                                Else
                                    l += 2
                                End If
                            Next
                            s &= Space(27 - l) & ds.Tables("kebiao").Rows(i).Item(7)
                            Me.listkebiao.Items.Add(s)
                        End If
                    Next
                ' Saturday reads column 8.
                Case DayOfWeek.Saturday
                    For i = index To ds.Tables("kebiao").Rows.Count - 1
                        If ds.Tables("kebiao").Rows(i).Item(8) <> "――――" Then
                            s = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & "  " & ds.Tables("kebiao").Rows(i).Item(2)
                            l = 0
                            For j = 1 To Len(s)
                                If Asc(Mid(s, j, 1)) >= 0 And Asc(Mid(s, j, 1)) <= 255 Then
                                    l += 1
                                Else
                                    l += 2
                                End If
                            Next
                            s &= Space(27 - l) & ds.Tables("kebiao").Rows(i).Item(8)
                            Me.listkebiao.Items.Add(s)
                        End If
                    Next
                ' Sunday reads column 9, the last column of the unsplit set.
                Case DayOfWeek.Sunday
                    For i = index To ds.Tables("kebiao").Rows.Count - 1
                        If ds.Tables("kebiao").Rows(i).Item(9) <> "――――" Then
                            s = ds.Tables("kebiao").Rows(i).Item(0) & "―" & ds.Tables("kebiao").Rows(i).Item(1) & "  " & ds.Tables("kebiao").Rows(i).Item(2)
                            l = 0
                            For j = 1 To Len(s)
                                If Asc(Mid(s, j, 1)) >= 0 And Asc(Mid(s, j, 1)) <= 255 Then
                                    l += 1
                                Else
                                    l += 2
                                End If
                            Next
                            s &= Space(27 - l) & ds.Tables("kebiao").Rows(i).Item(9)
                            ' This is the last add of the method. Once the matching case ends, the
                            ' list holds only the rows kept for that one day.
                            Me.listkebiao.Items.Add(s)
                        End If
                    Next
            End Select
        End If
    End Sub
End Class
