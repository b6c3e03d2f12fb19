' Plain stand-in for the ActiveReports renderer, part: 出来上がったレポート（ページ、しおり、印刷）。
Namespace DataDynamics.ActiveReports.Document
    Public Class Document
        Public ReadOnly Pages As New List(Of Page)
        ''' <summary>
        ''' Plain strings with no page link, where ActiveReports keeps Bookmark objects that carry a
        ''' label and a page number.
        ''' </summary>
        Public ReadOnly Bookmarks As New List(Of String)
        Public ReadOnly Property Printer As Printer

        ''' <summary>レポートの実行でページが作り直されたときに起きる（ビューアが表示し直す）。</summary>
        Public Event PagesChanged As EventHandler

        Public Sub New()
            Printer = New Printer(Me)
        End Sub

        Friend Sub OnPagesChanged()
            RaiseEvent PagesChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Printer でページを印刷する。ダイアログで OK でなければ印刷せず False。
        ''' blnUsePrintingThread は使わない（いつも同じスレッドで印刷する）。</summary>
        Public Function Print(ByVal blnShowPrintDialog As Boolean, ByVal blnShowPrintProgressDialog As Boolean, ByVal blnUsePrintingThread As Boolean) As Boolean
            If blnShowPrintDialog Then
                Using dlg As New PrintDialog With {.Document = Printer, .AllowSomePages = True}
                    If dlg.ShowDialog() <> DialogResult.OK Then Return False
                End Using
            End If
            Dim ctlStd As New System.Drawing.Printing.StandardPrintController
            Printer.PrintController = If(blnShowPrintProgressDialog, New PrintControllerWithStatusDialog(ctlStd), CType(ctlStd, System.Drawing.Printing.PrintController))
            Printer.Print()
            Return True
        End Function
    End Class
End Namespace
