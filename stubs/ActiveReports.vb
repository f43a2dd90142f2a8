Namespace ActiveReports
    Public Class ActiveReport
    End Class
End Namespace
