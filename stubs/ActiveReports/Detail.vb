' Plain stand-in for the ActiveReports renderer, part: 明細のセクション。
Namespace DataDynamics.ActiveReports
    Public Class Detail
        Inherits Section
    End Class
End Namespace
