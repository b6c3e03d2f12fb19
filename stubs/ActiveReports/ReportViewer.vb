' Plain stand-in for the ActiveReports renderer, part: ビューアのページ表示部分（1 頁ずつ、Zoom 倍）。
Namespace DataDynamics.ActiveReports.Viewer
    Public Enum ViewType
        Normal
    End Enum

    Public Class ReportViewer
        Inherits Panel

        ''' <summary>
        ''' These three fields are stored but never read, so this stub paints just the page at
        ''' CurrentPage, whereas the ActiveReports viewer can lay several pages out in rows and
        ''' columns.
        ''' </summary>
        Public MultiplePageCols As Integer
        Public MultiplePageRows As Integer
        Public ViewType As ViewType

        Private mobjDocument As Global.DataDynamics.ActiveReports.Document.Document
        Private mintPage As Integer
        Private msngZoom As Single = 1

        Public Sub New()
            DoubleBuffered = True
            AutoScroll = True
            BackColor = Color.Gray
        End Sub

        Friend Property Document As Global.DataDynamics.ActiveReports.Document.Document
            Get
                Return mobjDocument
            End Get
            Set(ByVal value As Global.DataDynamics.ActiveReports.Document.Document)
                If mobjDocument IsNot Nothing Then RemoveHandler mobjDocument.PagesChanged, AddressOf psbPagesChanged
                mobjDocument = value
                If value IsNot Nothing Then AddHandler value.PagesChanged, AddressOf psbPagesChanged
                psbPagesChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>表示中の頁（0 から）。範囲外は端の頁になる。</summary>
        Public Property CurrentPage As Integer
            Get
                Return mintPage
            End Get
            Set(ByVal value As Integer)
                Dim intCount As Integer = If(mobjDocument Is Nothing, 0, mobjDocument.Pages.Count)
                mintPage = Math.Max(0, Math.Min(value, intCount - 1))
                psbRefresh()
            End Set
        End Property

        ''' <summary>表示倍率（1 = 実寸）。</summary>
        Public Property Zoom As Single
            Get
                Return msngZoom
            End Get
            Set(ByVal value As Single)
                msngZoom = Math.Max(0.1F, Math.Min(value, 8.0F))
                psbRefresh()
            End Set
        End Property

        Private Sub psbPagesChanged(ByVal sender As Object, ByVal e As EventArgs)
            CurrentPage = 0
        End Sub

        '1 ポイントを画面の Zoom × 96/72 ピクセルとして描く
        Private Function fncScale() As Single
            Return msngZoom * 96.0F / 72.0F
        End Function

        Private Sub psbRefresh()
            If mobjDocument IsNot Nothing AndAlso mobjDocument.Pages.Count > 0 Then
                Dim pg As Global.DataDynamics.ActiveReports.Document.Page = mobjDocument.Pages(mintPage)
                AutoScrollMinSize = New Size(CInt(pg.Width * fncScale()) + 20, CInt(pg.Height * fncScale()) + 20)
            End If
            Invalidate()
        End Sub

        Protected Overrides Sub OnScroll(ByVal se As ScrollEventArgs)
            MyBase.OnScroll(se)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mobjDocument Is Nothing OrElse mobjDocument.Pages.Count = 0 Then Exit Sub
            Dim pg As Global.DataDynamics.ActiveReports.Document.Page = mobjDocument.Pages(mintPage)
            e.Graphics.TranslateTransform(AutoScrollPosition.X + 10, AutoScrollPosition.Y + 10)
            e.Graphics.ScaleTransform(fncScale(), fncScale())
            e.Graphics.FillRectangle(Brushes.White, 0, 0, pg.Width, pg.Height)
            pg.Draw(e.Graphics)
        End Sub
    End Class
End Namespace
