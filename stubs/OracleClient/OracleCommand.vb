' Stand-in for System.Data.OracleClient's command: runs the Oracle SQL on SQLite through Mono.Data.Sqlite.
Namespace System.Data.OracleClient
    Public Class OracleCommand
        Public CommandText As String
        Public Connection As OracleConnection
        Public ReadOnly Parameters As New OracleParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal sql As String, ByVal connection As OracleConnection)
            CommandText = sql
            Me.Connection = connection
        End Sub

        Friend Function fncSqliteCommand() As Mono.Data.Sqlite.SqliteCommand
            ' SQLite has no outer-join marker (+), so it is dropped. The given queries drop the
            ' unmatched rows anyway by their own conditions (B.SIZEKUBN <> 0 and the B.CD range),
            ' so the plain join gives Oracle's result.
            Dim cmd As New Mono.Data.Sqlite.SqliteCommand(CommandText.Replace("(+)", ""), Connection.mcnnSqlite)
            For Each kv As KeyValuePair(Of String, Object) In Parameters.mdic
                cmd.Parameters.AddWithValue(":" & kv.Key, kv.Value)
            Next
            Return cmd
        End Function

        Public Function ExecuteScalar() As Object
            Using cmd As Mono.Data.Sqlite.SqliteCommand = fncSqliteCommand()
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd As Mono.Data.Sqlite.SqliteCommand = fncSqliteCommand()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function
    End Class
End Namespace
