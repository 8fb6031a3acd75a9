' Stands in for System.Web.ClientServices.Providers.ClientRoleProvider (client application
' services). The sign-in service has no roles, so every user has none; the other members of
' RoleProvider throw NotSupportedException.
Namespace System.Web.ClientServices.Providers
    Public Class ClientRoleProvider
        Inherits RoleProvider

        ''' <summary>
        ''' Every user gets no roles here, unlike the real provider, which asks the role service.
        ''' IsUserInRole, which the real provider answers from those roles, throws instead.
        ''' </summary>
        Public Overrides Function GetRolesForUser(username As String) As String()
            Return New String() {}
        End Function

        ' Members RoleProvider forces; the program does not use them.
        Public Overrides Property ApplicationName As String

        Public Overrides Sub AddUsersToRoles(usernames As String(), roleNames As String())
            Throw New NotSupportedException()
        End Sub

        Public Overrides Sub CreateRole(roleName As String)
            Throw New NotSupportedException()
        End Sub

        Public Overrides Function DeleteRole(roleName As String, throwOnPopulatedRole As Boolean) As Boolean
            Throw New NotSupportedException()
        End Function

        Public Overrides Function FindUsersInRole(roleName As String, usernameToMatch As String) As String()
            Throw New NotSupportedException()
        End Function

        Public Overrides Function GetAllRoles() As String()
            Throw New NotSupportedException()
        End Function

        Public Overrides Function GetUsersInRole(roleName As String) As String()
            Throw New NotSupportedException()
        End Function

        Public Overrides Function IsUserInRole(username As String, roleName As String) As Boolean
            Throw New NotSupportedException()
        End Function

        Public Overrides Sub RemoveUsersFromRoles(usernames As String(), roleNames As String())
            Throw New NotSupportedException()
        End Sub

        Public Overrides Function RoleExists(roleName As String) As Boolean
            Throw New NotSupportedException()
        End Function
    End Class
End Namespace
