' Stand-in for Oracle's TO_CHAR(n, 'FM0000'), registered on SQLite by OracleConnection.Open:
' FM drops the leading blank, each 0 is a digit, so 7 gives '0007'.
Namespace System.Data.OracleClient
    <Mono.Data.Sqlite.SqliteFunction(Name:="TO_CHAR", Arguments:=2, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class OracleToChar
        Inherits Mono.Data.Sqlite.SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is Nothing OrElse IsDBNull(args(0)) Then Return DBNull.Value
            Return CDec(args(0)).ToString(args(1).ToString.ToUpper.Replace("FM", ""))
        End Function
    End Class
End Namespace
