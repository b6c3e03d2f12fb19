' Plain stand-in for the ActiveReports renderer, part: PDF 出力のセキュリティ設定（値を持つだけ）。
Namespace DataDynamics.ActiveReports.Export.Pdf
    ''' <summary>PDF の利用許可ビット（1852 = 印刷、変更、コピー、注釈、フォーム入力、抽出、組立）。</summary>
    <Flags>
    Public Enum PdfPermissions
        None = 0
        AllowPrint = 4
        AllowModifyContents = 8
        AllowCopy = 16
        AllowModifyAnnotations = 32
        AllowFillIn = 256
        AllowAccessibleReaders = 512
        AllowAssembly = 1024
    End Enum

    Public Class PdfSecurity
        Public Permissions As PdfPermissions
    End Class
End Namespace
