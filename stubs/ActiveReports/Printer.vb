' Plain stand-in for the ActiveReports renderer, part: ドキュメントのページを印刷する PrintDocument。
Namespace DataDynamics.ActiveReports.Document
    Public Class Printer
        Inherits System.Drawing.Printing.PrintDocument

        Private mobjDocument As Document
        Private mintPage As Integer
        Private mintLast As Integer

        Friend Sub New(ByVal objDocument As Document)
            mobjDocument = objDocument
        End Sub

        Public Property PrinterName As String
            Get
                Return PrinterSettings.PrinterName
            End Get
            Set(ByVal value As String)
                PrinterSettings.PrinterName = value
            End Set
        End Property

        '頁範囲指定（SomePages）なら From～To だけ
        Protected Overrides Sub OnBeginPrint(ByVal e As System.Drawing.Printing.PrintEventArgs)
            MyBase.OnBeginPrint(e)
            mintPage = 0
            mintLast = mobjDocument.Pages.Count - 1
            If PrinterSettings.PrintRange = System.Drawing.Printing.PrintRange.SomePages Then
                mintPage = Math.Max(PrinterSettings.FromPage - 1, 0)
                mintLast = Math.Min(PrinterSettings.ToPage - 1, mintLast)
            End If
            e.Cancel = (mintPage > mintLast)
        End Sub

        Protected Overrides Sub OnPrintPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
            MyBase.OnPrintPage(e)
            e.Graphics.PageUnit = GraphicsUnit.Point
            e.Graphics.TranslateTransform(-e.PageSettings.HardMarginX * 0.72F, -e.PageSettings.HardMarginY * 0.72F)
            mobjDocument.Pages(mintPage).Draw(e.Graphics)
            mintPage += 1
            e.HasMorePages = (mintPage <= mintLast)
        End Sub
    End Class
End Namespace
