' Stand-in for System.Data.OracleClient's parameter collection: name (without the colon) and value.
Namespace System.Data.OracleClient
    Public Class OracleParameterCollection
        Friend mdic As New Dictionary(Of String, Object)

        Public Sub AddWithValue(ByVal name As String, ByVal value As Object)
            mdic(name) = value
        End Sub
    End Class
End Namespace
