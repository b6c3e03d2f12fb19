' Plain stand-in for the ActiveReports renderer, part: ページ上の描画項目（枠内の文字、線、塗った帯）。
Namespace DataDynamics.ActiveReports.Document
    Public Enum PageItemKind
        Text
        Line
        Fill
    End Enum

    Public Class PageItem
        Public Kind As PageItemKind
        ''' <summary>枠（ポイント）。線は左上から右下へ。</summary>
        Public Rect As RectangleF
        Public Text As String
        Public FontSize As Single
        Public Bold As Boolean
        Public Alignment As StringAlignment
        Public Color As Color
        ''' <summary>総頁数を入れる項目（実行後に埋める）。</summary>
        Friend PageCount As Boolean
    End Class
End Namespace
