' Plain stand-in for the ActiveReports renderer, part: PDF 出力（PDFsharp で書く）。
Namespace DataDynamics.ActiveReports.Export.Pdf
    Public Class PdfExport
        Inherits System.ComponentModel.Component

        ''' <summary>
        ''' Security is only held here: Export below never reads it, so the written PDF carries no
        ''' permissions, whereas ActiveReports applies them when it encrypts the exported PDF.
        ''' </summary>
        Public ReadOnly Property Security As New PdfSecurity

        ''' <summary>ドキュメントの全ページを strFile に PDF で書く。文字は IPA ゴシックの実テキスト。</summary>
        Public Sub Export(ByVal objDocument As Global.DataDynamics.ActiveReports.Document.Document, ByVal strFile As String)
            If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then
                PdfSharp.Fonts.GlobalFontSettings.FontResolver = New IpaFontResolver
            End If
            Dim optFont As New PdfSharp.Drawing.XPdfFontOptions(PdfSharp.Pdf.PdfFontEncoding.Unicode)
            Using pdf As New PdfSharp.Pdf.PdfDocument
                For Each pg As Global.DataDynamics.ActiveReports.Document.Page In objDocument.Pages
                    Dim pdfPage As PdfSharp.Pdf.PdfPage = pdf.AddPage()
                    pdfPage.Width = PdfSharp.Drawing.XUnit.FromPoint(pg.Width)
                    pdfPage.Height = PdfSharp.Drawing.XUnit.FromPoint(pg.Height)
                    Using xg As PdfSharp.Drawing.XGraphics = PdfSharp.Drawing.XGraphics.FromPdfPage(pdfPage)
                        For Each itm As Global.DataDynamics.ActiveReports.Document.PageItem In pg.Items
                            Dim rct As New PdfSharp.Drawing.XRect(itm.Rect.X, itm.Rect.Y, itm.Rect.Width, itm.Rect.Height)
                            Select Case itm.Kind
                                Case Global.DataDynamics.ActiveReports.Document.PageItemKind.Fill
                                    xg.DrawRectangle(New PdfSharp.Drawing.XSolidBrush(PdfSharp.Drawing.XColor.FromArgb(itm.Color.ToArgb())), rct)
                                Case Global.DataDynamics.ActiveReports.Document.PageItemKind.Line
                                    xg.DrawLine(New PdfSharp.Drawing.XPen(PdfSharp.Drawing.XColors.Black, 0.5), rct.Left, rct.Top, rct.Right, rct.Bottom)
                                Case Else
                                    If String.IsNullOrEmpty(itm.Text) Then Continue For
                                    Dim fnt As New PdfSharp.Drawing.XFont(Global.DataDynamics.ActiveReports.Document.Page.FontName, itm.FontSize,
                                        If(itm.Bold, PdfSharp.Drawing.XFontStyleEx.Bold, PdfSharp.Drawing.XFontStyleEx.Regular), optFont)
                                    Dim fmt As PdfSharp.Drawing.XStringFormat = PdfSharp.Drawing.XStringFormats.CenterLeft
                                    If itm.Alignment = StringAlignment.Center Then fmt = PdfSharp.Drawing.XStringFormats.Center
                                    If itm.Alignment = StringAlignment.Far Then fmt = PdfSharp.Drawing.XStringFormats.CenterRight
                                    xg.DrawString(itm.Text, fnt, PdfSharp.Drawing.XBrushes.Black, rct, fmt)
                            End Select
                        Next
                    End Using
                Next
                pdf.Save(strFile)
            End Using
        End Sub
    End Class
End Namespace
