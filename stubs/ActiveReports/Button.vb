' Plain stand-in for the ActiveReports renderer, part: ツールバーのボタンの定義。
Namespace DataDynamics.ActiveReports.Toolbar
    Public Enum ButtonStyle
        Text
        TextAndIcon
    End Enum

    Public Class Button
        Public Caption As String
        Public ToolTip As String
        ''' <summary>画像は持たないので使わない。</summary>
        Public ImageIndex As Integer
        Public ButtonStyle As ButtonStyle
        Public Id As Integer
    End Class
End Namespace
