Public Class RptMT0211_Out
    Inherits DataDynamics.ActiveReports.ActiveReport
	
	Public Sub New()
		MyBase.New()
		
        InitializeReport()
		
	End Sub

	Private Sub InitializeReport()
        Me.LoadLayout(Me.GetType, "RptMT0211_Out.rpx")
    End Sub
End Class
