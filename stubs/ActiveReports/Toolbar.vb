' Plain stand-in for the ActiveReports renderer, part: ビューアのツールバー（Tools のボタンを横に並べる）。
Namespace DataDynamics.ActiveReports.Toolbar
    Public Class ToolClickEventArgs
        Inherits EventArgs
        Public Tool As Button
    End Class

    Public Class Toolbar
        Inherits FlowLayoutPanel

        Public ReadOnly Tools As ToolCollection
        Public Event ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs)
        Private mtipTool As New ToolTip

        Public Sub New()
            Tools = New ToolCollection(Me)
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
        End Sub

        ''' <summary>Tools の並びどおりにボタンを作り直す。</summary>
        Friend Sub psbRebuild()
            Controls.Clear()
            For Each btn As Button In Tools
                ' Only Caption and ToolTip are shown; ButtonStyle and ImageIndex are ignored,
                ' unlike ActiveReports, which can draw icons.
                Dim cmd As New System.Windows.Forms.Button With {.Text = btn.Caption, .AutoSize = True, .Tag = btn}
                mtipTool.SetToolTip(cmd, btn.ToolTip)
                AddHandler cmd.Click, AddressOf psbClick
                Controls.Add(cmd)
            Next
        End Sub

        Private Sub psbClick(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent ToolClick(Me, New ToolClickEventArgs With {.Tool = CType(CType(sender, Control).Tag, Button)})
        End Sub
    End Class
End Namespace
