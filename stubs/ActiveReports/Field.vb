' Plain stand-in for the ActiveReports renderer, part: レポートのフィールド（名前で引く値）。
Namespace DataDynamics.ActiveReports
    Public Class Field
        Public Value As Object
    End Class
End Namespace
