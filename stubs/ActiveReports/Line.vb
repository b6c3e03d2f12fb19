' Plain stand-in for the ActiveReports renderer, part: 線。(Left, Top) から (Left + Width, Top + Height) まで引く。
Namespace DataDynamics.ActiveReports
    Public Class Line
        Inherits ARControl

        Friend Overrides Function fncItem(ByVal sngX As Single, ByVal sngY As Single) As Document.PageItem
            Return New Document.PageItem With {.Kind = Document.PageItemKind.Line,
                .Rect = New RectangleF(sngX + Left, sngY + Top, Width, Height)}
        End Function
    End Class
End Namespace
