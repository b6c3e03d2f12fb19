' Plain stand-in for the ActiveReports renderer, part: ページヘッダーのセクション。
Namespace DataDynamics.ActiveReports
    Public Class PageHeader
        Inherits Section
    End Class
End Namespace
