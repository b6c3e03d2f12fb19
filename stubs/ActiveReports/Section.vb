' Plain stand-in for the ActiveReports renderer, part: セクション（PageHeader, Detail, PageFooter の元）。
Namespace DataDynamics.ActiveReports
    ''' <summary>
    ''' Height is in points here, where ActiveReports sections use inches.
    ''' </summary>
    Public MustInherit Class Section
        Public Name As String
        ''' <summary>帯の高さ（ポイント）。</summary>
        Public Height As Single
        ''' <summary>空でなければ帯の背景に塗る。</summary>
        Public BackColor As Color
        Public ReadOnly Controls As New List(Of ARControl)
        Friend mobjDocument As Document.Document

        ''' <summary>帯をページに置く直前に起きる。</summary>
        Public Event Format(ByVal sender As Object, ByVal e As EventArgs)

        ''' <summary>しおりをドキュメントのしおり一覧に加える。</summary>
        Public Sub AddBookmark(ByVal strText As String)
            mobjDocument.Bookmarks.Add(strText)
        End Sub

        Friend Sub OnFormat()
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace
