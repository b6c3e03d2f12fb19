' Plain stand-in for the ActiveReports renderer, part: 1 ページ分の描画項目。どの Graphics にも描ける。
Namespace DataDynamics.ActiveReports.Document
    Public Class Page
        Public Const FontName As String = "IPAGothic"
        ''' <summary>用紙の大きさ（ポイント）。</summary>
        Public Width As Single
        Public Height As Single
        Public ReadOnly Items As New List(Of PageItem)

        ''' <summary>g の 1 ワールド単位を 1 ポイントとして描く（呼ぶ側で変換を設定する）。</summary>
        Public Sub Draw(ByVal g As Graphics)
            For Each itm As PageItem In Items
                Select Case itm.Kind
                    Case PageItemKind.Fill
                        Using br As New SolidBrush(itm.Color)
                            g.FillRectangle(br, itm.Rect)
                        End Using
                    Case PageItemKind.Line
                        Using pn As New Pen(Color.Black, 0.5F)
                            g.DrawLine(pn, itm.Rect.Left, itm.Rect.Top, itm.Rect.Right, itm.Rect.Bottom)
                        End Using
                    Case Else
                        ' Every text item is drawn in this one typeface, whereas ActiveReports
                        ' controls each carry their own font.
                        Using fnt As New Font(FontName, itm.FontSize, If(itm.Bold, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.World),
                              sf As New StringFormat With {.Alignment = itm.Alignment, .LineAlignment = StringAlignment.Center, .FormatFlags = StringFormatFlags.NoWrap}
                            g.DrawString(itm.Text, fnt, Brushes.Black, itm.Rect, sf)
                        End Using
                End Select
            Next
        End Sub
    End Class
End Namespace
