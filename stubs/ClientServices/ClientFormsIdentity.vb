' Stands in for System.Web.ClientServices.ClientFormsIdentity (client application services):
' the identity of a user signed in through the client forms membership provider.
Namespace System.Web.ClientServices
    Public Class ClientFormsIdentity
        Implements IIdentity

        Private ReadOnly userName As String
        Private ReadOnly authenticated As Boolean

        Public Sub New(name As String, isAuthenticated As Boolean)
            userName = name
            authenticated = isAuthenticated
        End Sub

        Public ReadOnly Property Name As String Implements IIdentity.Name
            Get
                Return userName
            End Get
        End Property

        Public ReadOnly Property IsAuthenticated As Boolean Implements IIdentity.IsAuthenticated
            Get
                Return authenticated
            End Get
        End Property

        Public ReadOnly Property AuthenticationType As String Implements IIdentity.AuthenticationType
            Get
                Return "ClientForms"
            End Get
        End Property
    End Class
End Namespace
