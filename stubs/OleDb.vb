' 代替品：System.Data.OleDb 和 Jet（Access）数据库引擎。Mono 的 OleDb 没有实现，这里的同名类
' 把程序调用到的成员交给 SQLite（Mono.Data.Sqlite）去做；students.mdb 是 SQLite 文件。
' 只把程序发出的、SQLite 读法不同的 Jet SQL 改写：select top N、select ... into T from S、
' UPDATE 里用 + 连接文本，以及按位置绑定的 ? 参数。
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable
        Friend ReadOnly Inner As SqliteConnection
        Public Property ConnectionString As String

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
            Inner = New SqliteConnection("Data Source=" & FilePath(connectionString) & ";Version=3")
        End Sub

        ''' <summary>连接串中 Data Source 指的文件，反斜杠换成斜杠。</summary>
        Public Shared Function FilePath(ByVal connectionString As String) As String
            Dim m = Regex.Match(connectionString, "Data Source\s*=\s*([^;]+)", RegexOptions.IgnoreCase)
            Return m.Groups(1).Value.Trim().Replace("\", "/")
        End Function

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Items As New List(Of OleDbParameter)
        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter With {.ParameterName = parameterName, .Value = value}
            Items.Add(p)
            Return p
        End Function
        Public Sub Clear()
            Items.Clear()
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
    End Class

    Public Class OleDbCommand
        Implements IDisposable
        Public Property Connection As OleDbConnection
        Public Property CommandText As String
        Public Property CommandType As CommandType = CommandType.Text
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        ''' <summary>把 Jet SQL 改写成 SQLite 的 SQL，? 换成 @p0、@p1…</summary>
        Friend Shared Function Translate(ByVal sql As String) As String
            Dim m = Regex.Match(sql, "^\s*select\s+top\s+(\d+)\s+(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            ' Jet's TOP N also returns rows tied with the last one under ORDER BY; LIMIT here
            ' stops at exactly N rows.
            If m.Success Then sql = "select " & m.Groups(2).Value & " limit " & m.Groups(1).Value
            If Regex.IsMatch(sql, "^\s*update\s", RegexOptions.IgnoreCase) Then
                ' Jet's + joins text anywhere. Only the form col = col + '...' in an UPDATE is
                ' rewritten, so SQLite does any other text + as numeric addition.
                sql = Regex.Replace(sql, "([^\s=,]+)\s*=\s*\1\s*\+\s*'", "$1=$1||'")
            End If
            Dim sb As New Text.StringBuilder
            Dim inQuote As Boolean, n As Integer
            For Each c In sql
                If c = "'"c Then inQuote = Not inQuote
                If c = "?"c AndAlso Not inQuote Then
                    sb.Append("@p").Append(n)
                    n += 1
                Else
                    sb.Append(c)
                End If
            Next
            Return sb.ToString
        End Function

        Friend Function Build(ByVal sql As String) As SqliteCommand
            Dim c As New SqliteCommand(Translate(sql), Connection.Inner)
            For k = 0 To Parameters.Items.Count - 1
                ' An unset value is sent as NULL here, while the real OleDb provider fails the
                ' command, saying the parameter has no default value.
                c.Parameters.AddWithValue("@p" & k, If(Parameters.Items(k).Value, DBNull.Value))
            Next
            Return c
        End Function

        Public Function ExecuteNonQuery() As Integer
            ' Jet 的生成表查询 select ... into T from S：照 S 的定义建 T，再复制数据。
            Dim m = Regex.Match(CommandText, "^\s*select\s+\*\s+into\s+(.+?)\s+from\s+(.+?)\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If m.Success Then
                Dim src = m.Groups(2).Value
                Using q As New SqliteCommand("select sql from sqlite_master where type='table' and name=@p0", Connection.Inner)
                    q.Parameters.AddWithValue("@p0", src.Trim("["c, "]"c))
                    Dim ddl As String = q.ExecuteScalar()
                    ' A Jet make-table query builds T from the result columns alone. Here T
                    ' repeats S's whole stored definition, constraints included.
                    ddl = "create table " & m.Groups(1).Value & ddl.Substring(ddl.IndexOf("("c))
                    Using c As New SqliteCommand(ddl, Connection.Inner)
                        c.ExecuteNonQuery()
                    End Using
                End Using
                Using c = Build("insert into " & m.Groups(1).Value & " select * from " & src)
                    Return c.ExecuteNonQuery()
                End Using
            End If
            Using c = Build(CommandText)
                Return c.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using c = Build(CommandText)
                Return c.ExecuteScalar()
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Build(CommandText).ExecuteReader())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataReader
        Implements IDisposable
        Private ReadOnly inner As DbDataReader

        Friend Sub New(ByVal r As DbDataReader)
            inner = r
        End Sub

        Public Function Read() As Boolean
            Return inner.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return inner.GetValue(ordinal)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return inner(name)
            End Get
        End Property

        Public Sub Close()
            inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            inner.Dispose()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Using c = SelectCommand.Build(SelectCommand.CommandText)
                Using a As New SqliteDataAdapter(c)
                    Return a.Fill(dataSet, srcTable)
                End Using
            End Using
        End Function
    End Class

End Namespace
