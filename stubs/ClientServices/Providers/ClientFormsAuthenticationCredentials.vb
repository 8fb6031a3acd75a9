' Stands in for System.Web.ClientServices.Providers.ClientFormsAuthenticationCredentials
' (client application services): a user name, password and remember-me flag.
Namespace System.Web.ClientServices.Providers
    Public Class ClientFormsAuthenticationCredentials
        Public Sub New(userName As String, password As String, rememberMe As Boolean)
            Me.UserName = userName
            Me.Password = password
            Me.RememberMe = rememberMe
        End Sub

        Public Property UserName As String
        Public Property Password As String
        Public Property RememberMe As Boolean
    End Class
End Namespace
