' Plain stand-in for the ActiveReports renderer, part: フィールドの一覧。Fields.Add(名前)、Fields(名前).Value。
Namespace DataDynamics.ActiveReports
    Public Class FieldCollection
        Inherits Dictionary(Of String, Field)

        Public Overloads Sub Add(ByVal strName As String)
            Me(strName) = New Field
        End Sub
    End Class
End Namespace
