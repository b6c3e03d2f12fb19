' Stand-in for System.Data.OracleClient's data adapter: loads the command's result into a DataTable.
Namespace System.Data.OracleClient
    Public Class OracleDataAdapter
        Private mcmd As OracleCommand

        Public Sub New(ByVal command As OracleCommand)
            mcmd = command
        End Sub

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Using cmd As Mono.Data.Sqlite.SqliteCommand = mcmd.fncSqliteCommand()
                Return New Mono.Data.Sqlite.SqliteDataAdapter(cmd).Fill(dataTable)
            End Using
        End Function
    End Class
End Namespace
