' Plain stand-in for the ActiveReports renderer, part: ラベル。Value は Text と同じ文字列。
Namespace DataDynamics.ActiveReports
    Public Class Label
        Inherits ARControl

        Public Property Value As Object
            Get
                Return Text
            End Get
            Set(ByVal value As Object)
                Text = Convert.ToString(value)
            End Set
        End Property
    End Class
End Namespace
