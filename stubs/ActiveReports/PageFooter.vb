' Plain stand-in for the ActiveReports renderer, part: ページフッターのセクション。
Namespace DataDynamics.ActiveReports
    Public Class PageFooter
        Inherits Section
    End Class
End Namespace
