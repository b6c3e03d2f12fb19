' Plain stand-in for the ActiveReports renderer, part: ビューアの目次欄（設定を持つだけで表示しない）。
Namespace DataDynamics.ActiveReports.Viewer
    Public Class TableOfContents
        Public Text As String
        Public Width As Integer
    End Class
End Namespace
