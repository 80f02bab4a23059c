' 代替品：Microsoft Jet and Replication Objects（JRO）的 JetEngine。数据库在这里是 SQLite 文件，
' CompactDatabase 用 VACUUM INTO 把源库压缩写到目标连接串的 Data Source 里。
Namespace Global.JRO
    Public Class JetEngine
        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
            Using src As New System.Data.OleDb.OleDbConnection(SourceConnection)
                src.Open()
                Using cmd As New System.Data.OleDb.OleDbCommand("VACUUM INTO ?", src)
                    cmd.Parameters.AddWithValue("?", System.Data.OleDb.OleDbConnection.FilePath(Destconnection))
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub
    End Class
End Namespace
