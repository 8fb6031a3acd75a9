' Stands in for System.Web.ClientServices.ClientRolePrincipal (client application services):
' the principal set on the thread after a client forms sign-in. It knows the roles it is given.
Namespace System.Web.ClientServices
    Public Class ClientRolePrincipal
        Implements IPrincipal

        Private ReadOnly userIdentity As IIdentity
        Private ReadOnly userRoles As String()

        Public Sub New(identity As IIdentity, ParamArray roles As String())
            userIdentity = identity
            userRoles = If(roles, New String() {})
        End Sub

        Public ReadOnly Property Identity As IIdentity Implements IPrincipal.Identity
            Get
                Return userIdentity
            End Get
        End Property

        Public Function IsInRole(role As String) As Boolean Implements IPrincipal.IsInRole
            Return Array.IndexOf(userRoles, role) >= 0
        End Function
    End Class
End Namespace
