' Stand-in for Oracle's NVL(a, b), registered on SQLite by OracleConnection.Open.
' The value itself is returned, so a number stays a number.
Namespace System.Data.OracleClient
    <Mono.Data.Sqlite.SqliteFunction(Name:="NVL", Arguments:=2, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class OracleNvl
        Inherits Mono.Data.Sqlite.SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is Nothing OrElse IsDBNull(args(0)) Then Return args(1)
            Return args(0)
        End Function
    End Class
End Namespace
