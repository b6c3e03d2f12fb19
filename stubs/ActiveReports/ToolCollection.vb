' Plain stand-in for the ActiveReports renderer, part: ツールバーのボタン一覧。末尾より後ろへの Insert は末尾に加える。
Namespace DataDynamics.ActiveReports.Toolbar
    Public Class ToolCollection
        Inherits System.Collections.ObjectModel.Collection(Of Button)

        Private mobjToolbar As Toolbar

        Friend Sub New(ByVal objToolbar As Toolbar)
            mobjToolbar = objToolbar
        End Sub

        Public Shadows Sub Insert(ByVal intIndex As Integer, ByVal btn As Button)
            MyBase.Insert(Math.Min(intIndex, Count), btn)
        End Sub

        Protected Overrides Sub InsertItem(ByVal intIndex As Integer, ByVal btn As Button)
            MyBase.InsertItem(intIndex, btn)
            mobjToolbar.psbRebuild()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal intIndex As Integer)
            MyBase.RemoveItem(intIndex)
            mobjToolbar.psbRebuild()
        End Sub
    End Class
End Namespace
