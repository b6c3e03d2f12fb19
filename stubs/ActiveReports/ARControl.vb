' Plain stand-in for the ActiveReports renderer, part: レポート上のコントロール（TextBox, Label, Line）の共通部分。
Namespace DataDynamics.ActiveReports
    Public MustInherit Class ARControl
        Public Name As String
        ''' <summary>帯の中の位置と大きさ（ポイント）。</summary>
        Public Left As Single
        ''' <summary>
        ''' Points here, as for Left; ActiveReports uses inches.
        ''' </summary>
        Public Top As Single
        Public Width As Single
        Public Height As Single
        Public Text As String = ""
        ''' <summary>値を受け取るフィールド名。</summary>
        Public DataField As String = ""
        ''' <summary>
        ''' Two fields stand in for the controls' Font object.
        ''' </summary>
        Public FontSize As Single = 9
        Public Bold As Boolean
        Public Alignment As StringAlignment = StringAlignment.Near
        ''' <summary>"PageCount": SummaryRunning = "All" なら頁番号、なければ総頁数。</summary>
        Public SummaryType As String = ""
        Public SummaryRunning As String = ""

        ''' <summary>帯の左上 (sngX, sngY) に置いたときの描画項目。</summary>
        Friend Overridable Function fncItem(ByVal sngX As Single, ByVal sngY As Single) As Document.PageItem
            Return New Document.PageItem With {.Kind = Document.PageItemKind.Text,
                .Rect = New RectangleF(sngX + Left, sngY + Top, Width, Height), .Text = Text,
                .FontSize = FontSize, .Bold = Bold, .Alignment = Alignment,
                .PageCount = (SummaryType = "PageCount" AndAlso SummaryRunning <> "All")}
        End Function
    End Class
End Namespace
