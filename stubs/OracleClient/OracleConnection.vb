' Stand-in for Oracle (the server and its native client) behind System.Data.OracleClient:
' the connection opens the SQLite file that "Data Source" names, through Mono.Data.Sqlite.
Namespace System.Data.OracleClient
    Public Class OracleConnection
        Public ConnectionString As String
        Friend mcnnSqlite As Mono.Data.Sqlite.SqliteConnection
        Private Shared mblnFunc As Boolean

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                If mcnnSqlite Is Nothing Then Return ConnectionState.Closed
                Return mcnnSqlite.State
            End Get
        End Property

        Public Sub Open()
            ' User Id / Password などは無視し、Data Source だけを SQLite のファイル名として使う
            Dim csb As New Common.DbConnectionStringBuilder()
            csb.ConnectionString = ConnectionString
            ' Oracle の関数 NVL, TO_CHAR を SQLite の関数として登録（接続を開くときに結び付く）
            If Not mblnFunc Then
                Mono.Data.Sqlite.SqliteFunction.RegisterFunction(GetType(OracleNvl))
                Mono.Data.Sqlite.SqliteFunction.RegisterFunction(GetType(OracleToChar))
                mblnFunc = True
            End If
            ' ファイルが無ければ空の DB を作らずに失敗させる（Oracle の接続失敗と同じ扱い）
            mcnnSqlite = New Mono.Data.Sqlite.SqliteConnection("Data Source=" & csb("Data Source").ToString & ";FailIfMissing=True")
            mcnnSqlite.Open()
        End Sub

        Public Sub Close()
            If mcnnSqlite IsNot Nothing Then mcnnSqlite.Close()
        End Sub
    End Class
End Namespace
