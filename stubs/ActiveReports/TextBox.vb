' Plain stand-in for the ActiveReports renderer, part: テキストボックス。
Namespace DataDynamics.ActiveReports
    Public Class TextBox
        Inherits ARControl
    End Class
End Namespace
