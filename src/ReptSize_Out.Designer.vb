Partial Class ReptSize_Out
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        MyBase.New()
        '
        'This call is required by the Active Reports Designer
        '
        InitializeReport()
    End Sub
End Class
