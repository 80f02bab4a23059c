' 代替品：Microsoft Office Excel 的 COM 接口 Microsoft.Office.Interop.Excel（本机没有 Excel，也没有 COM）。
' 只有程序调用到的成员。SaveAs 把每个工作表的单元格写成 UTF-8 的制表符分隔文本，
' Workbooks.Open 读回这种格式，所以导入能读导出写的文件，也能读用户自己做的 TSV 文件。
Imports System.IO
Imports System.Text

Namespace Global.Microsoft.Office.Interop.Excel

    Public Class Application
        Public Property Visible As Boolean
        Public ReadOnly Property Workbooks As New Workbooks
        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property
        Public Sub Quit()
            Workbooks.Items.Clear()
        End Sub
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbooks
        Friend ReadOnly Items As New List(Of Workbook)
        Public Function Add() As Workbook
            Dim wb As New Workbook
            wb.Worksheets.Add()
            Items.Add(wb)
            Return wb
        End Function
        Public Function Open(ByVal Filename As String) As Workbook
            Dim wb As New Workbook
            Dim ws As Worksheet = Nothing
            For Each line In File.ReadAllLines(Filename, Encoding.UTF8)
                If line.StartsWith(Workbook.SheetMark) Then
                    ws = wb.Worksheets.Add(, If(wb.Worksheets.Count > 0, wb.Worksheets(wb.Worksheets.Count), Nothing))
                    ws.Name = line.Substring(Workbook.SheetMark.Length)
                    Continue For
                End If
                If ws Is Nothing Then ws = wb.Worksheets.Add()
                ' Each field stays a string, and an empty field becomes an empty string. Excel,
                ' opening such text, turns numeric fields into numbers and leaves empty cells
                ' empty.
                ws.AddRow(line.Split(ControlChars.Tab))
            Next
            If wb.Worksheets.Count = 0 Then wb.Worksheets.Add()
            Items.Add(wb)
            Return wb
        End Function
    End Class

    Public Class Workbook
        Friend Const SheetMark As String = "#sheet "
        Public ReadOnly Property Worksheets As New Sheets
        ' 一个工作表时写成纯 TSV；多个工作表时每个前面加一行 "#sheet 名称"。
        Public Sub SaveAs(ByVal Filename As String)
            Dim sb As New StringBuilder
            For Each ws As Worksheet In Worksheets.Items
                If Worksheets.Count > 1 Then sb.Append(SheetMark).Append(ws.Name).Append(vbLf)
                ws.WriteTo(sb)
            Next
            File.WriteAllText(Filename, sb.ToString, New UTF8Encoding(False))
        End Sub
    End Class

    Public Class Sheets
        Friend ReadOnly Items As New List(Of Worksheet)
        Default Public ReadOnly Property Item(ByVal Index As Object) As Object
            Get
                ' Only numeric positions work here. Excel's Sheets also accepts a sheet name,
                ' which CInt rejects here.
                Return Items(CInt(Index) - 1)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
        Public Function Add(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing) As Object
            Dim ws As New Worksheet With {.Name = "Sheet" & (Items.Count + 1)}
            If Before IsNot Nothing Then
                Items.Insert(Items.IndexOf(Before), ws)
            ElseIf After IsNot Nothing Then
                Items.Insert(Items.IndexOf(After) + 1, ws)
            Else
                ' With neither argument the sheet always goes first, whereas Excel inserts it
                ' before the active sheet.
                Items.Insert(0, ws)
            End If
            Return ws
        End Function
    End Class

    Public Class Worksheet
        Public Property Name As String
        Private ReadOnly cellsByKey As New Dictionary(Of Long, Range)
        Friend MaxRow, MaxCol As Integer

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 0, 0)
            End Get
        End Property

        Public Function Range(ByVal Cell1 As Object, ByVal Cell2 As Object) As Range
            ' Cell2 is ignored and only the top-left cell comes back, whereas Excel returns the
            ' whole block from Cell1 to Cell2.
            Return New Range(Me, Cell1.Row, Cell1.Column)
        End Function

        Friend Function Cell(ByVal r As Integer, ByVal c As Integer) As Range
            Dim key = CLng(r) << 20 Or c
            Dim x As Range = Nothing
            If Not cellsByKey.TryGetValue(key, x) Then
                x = New Range(Me, r, c)
                cellsByKey(key) = x
            End If
            Return x
        End Function

        Friend Sub AddRow(ByVal values As String())
            Dim r = MaxRow + 1
            For c = 0 To values.Length - 1
                Cell(r, c + 1).Value = values(c)
            Next
            MaxRow = r
        End Sub

        Friend Sub WriteTo(ByVal sb As StringBuilder)
            For r = 1 To MaxRow
                Dim vals(Math.Max(MaxCol, 1) - 1) As String
                For c = 1 To MaxCol
                    Dim x As Range = Nothing
                    If cellsByKey.TryGetValue(CLng(r) << 20 Or c, x) AndAlso x.Value IsNot Nothing Then
                        ' Tabs and line breaks inside a value become spaces, so they do not
                        ' survive a save and reopen; an Excel cell keeps them.
                        vals(c - 1) = Convert.ToString(x.Value).Replace(ControlChars.Tab, " ").Replace(vbCr, " ").Replace(vbLf, " ")
                    End If
                Next
                sb.Append(String.Join(ControlChars.Tab, vals)).Append(vbLf)
            Next
        End Sub
    End Class

    ' 一个单元格或一块区域。Cells(r, c) 经默认属性得到单元格，赋值即写入它的 Value。
    Public Class Range
        Private ReadOnly sheet As Worksheet
        Private val As Object
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public Property WrapText As Object

        Friend Sub New(ByVal ws As Worksheet, ByVal r1 As Integer, ByVal c1 As Integer)
            sheet = ws : Row = r1 : Column = c1
        End Sub

        Default Public Property Item(ByVal RowIndex As Object, ByVal ColumnIndex As Object) As Object
            Get
                Return sheet.Cell(CInt(RowIndex), CInt(ColumnIndex))
            End Get
            Set(ByVal value As Object)
                sheet.Cell(CInt(RowIndex), CInt(ColumnIndex)).Value = value
            End Set
        End Property

        Public Property Value As Object
            Get
                Return val
            End Get
            Set(ByVal v As Object)
                If TypeOf v Is Range Then v = DirectCast(v, Range).Value
                If TypeOf v Is DBNull Then v = Nothing
                val = v
                sheet.MaxRow = Math.Max(sheet.MaxRow, Row)
                sheet.MaxCol = Math.Max(sheet.MaxCol, Column)
            End Set
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return Me
            End Get
        End Property

        ' 文本文件没有列宽，自动调整列宽无事可做。
        Public Function AutoFit() As Object
            Return Nothing
        End Function

        Public Overrides Function ToString() As String
            Return Convert.ToString(Value)
        End Function
    End Class

End Namespace
