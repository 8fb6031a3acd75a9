' Stands in for System.Web.ClientServices.ConnectivityStatus (client application services).
' The offline flag is kept in memory only.
Namespace System.Web.ClientServices
    Public NotInheritable Class ConnectivityStatus
        Private Sub New()
        End Sub

        Public Shared Property IsOffline As Boolean
    End Class
End Namespace
