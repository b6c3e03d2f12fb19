' Plain stand-in for the ActiveReports renderer, part: PDF 出力のフォント解決。どの書体名にも Debian の IPA ゴシックを渡す。
Namespace DataDynamics.ActiveReports.Export.Pdf
    Public Class IpaFontResolver
        Implements PdfSharp.Fonts.IFontResolver

        Public Const FontFile As String = "/usr/share/fonts/opentype/ipafont-gothic/ipag.ttf"

        Public Function ResolveTypeface(ByVal familyName As String, ByVal bold As Boolean, ByVal italic As Boolean) As PdfSharp.Fonts.FontResolverInfo Implements PdfSharp.Fonts.IFontResolver.ResolveTypeface
            ' PdfSharp simulates the requested bold and italic from this one face.
            Return New PdfSharp.Fonts.FontResolverInfo("IPAGothic", bold, italic)
        End Function

        Public Function GetFont(ByVal faceName As String) As Byte() Implements PdfSharp.Fonts.IFontResolver.GetFont
            Return IO.File.ReadAllBytes(FontFile)
        End Function
    End Class
End Namespace
