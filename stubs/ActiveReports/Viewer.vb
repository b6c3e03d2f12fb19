' Plain stand-in for the ActiveReports renderer, part: レポートのビューア（上にツールバー、下にページ）。
Namespace DataDynamics.ActiveReports.Viewer
    Public Class Viewer
        Inherits UserControl

        Public ReadOnly Property ReportViewer As New ReportViewer
        Public ReadOnly Property TableOfContents As New TableOfContents
        Public ReadOnly Property Toolbar As New Global.DataDynamics.ActiveReports.Toolbar.Toolbar

        ''' <summary>ツールバーのボタンが押されたときに起きる（既定のボタンはビューア自身も処理する）。</summary>
        Public Event ToolClick(ByVal sender As Object, ByVal e As Global.DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs)

        Public Sub New()
            ReportViewer.Dock = DockStyle.Fill
            Toolbar.Dock = DockStyle.Top
            Controls.Add(ReportViewer)
            Controls.Add(Toolbar)
            '既定のボタン Id 1～6
            Dim strCaps() As String = {"前頁", "次頁", "先頭頁", "拡大", "最終頁", "縮小"}
            ' Only six page and zoom buttons are made, fewer than the ActiveReports default
            ' toolbar, which also has print, copy, find and the table-of-contents toggle.
            For intI As Integer = 0 To strCaps.Length - 1
                Toolbar.Tools.Add(New Global.DataDynamics.ActiveReports.Toolbar.Button With {
                    .Caption = strCaps(intI), .ToolTip = strCaps(intI), .Id = intI + 1})
            Next
            AddHandler Toolbar.ToolClick, AddressOf psbToolClick
        End Sub

        ''' <summary>表示するドキュメント。後でレポートを実行してもページを表示し直す。</summary>
        Public Property Document As Global.DataDynamics.ActiveReports.Document.Document
            Get
                Return ReportViewer.Document
            End Get
            Set(ByVal value As Global.DataDynamics.ActiveReports.Document.Document)
                ReportViewer.Document = value
            End Set
        End Property

        Private Sub psbToolClick(ByVal sender As Object, ByVal e As Global.DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs)
            With ReportViewer
                Select Case e.Tool.Id
                    Case 1 : .CurrentPage -= 1
                    Case 2 : .CurrentPage += 1
                    Case 3 : .CurrentPage = 0
                    Case 4 : .Zoom *= 1.25F
                    Case 5 : .CurrentPage = Integer.MaxValue
                    Case 6 : .Zoom /= 1.25F
                End Select
            End With
            RaiseEvent ToolClick(Me, e)
        End Sub

        'ファンクションキーはフォーカスがビューアのどこにあっても KeyDown へ
        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            Dim keyCode As Keys = keyData And Keys.KeyCode
            If keyCode >= Keys.F1 AndAlso keyCode <= Keys.F24 Then
                OnKeyDown(New KeyEventArgs(keyData))
                Return True
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function
    End Class
End Namespace
