''' <summary>
''' Declares the contract a chat server offers its clients: signing in and out with a visibility
''' flag, managing a user's contact list, and sending and collecting messages. It holds no
''' behaviour, so each implementation decides what every Boolean result means. Receive yields one
''' PrimljenaPoruka, while GetContacts and ReceiveOffline return untyped ArrayLists.
''' </summary>
Public Interface IServer
    ''' <summary>
    ''' Marked Obsolete, so code that calls SignUp or ChangePassword compiles with a warning.
    ''' </summary>
    <Obsolete> Function SignUp(ByVal username As String, ByVal password As String) As Boolean

    <Obsolete> Function ChangePassword(ByVal username As String, _
                            ByVal curPassword As String, _
                            ByVal newPassword As String) As Boolean

    Function SignIn(ByVal username As String, ByVal visible As Boolean) As Boolean

    Function SignOut(ByVal username As String) As Boolean

    Function IsLoggedIn(ByVal username As String) As Boolean

    Function IsVisible(ByVal username As String) As Boolean

    Function AddContact(ByVal ZahtjevID As Integer, ByVal username As String, ByVal contact As String) As Boolean

    Function RemoveContact(ByVal username As String, ByVal contact As String) As Boolean

    Function GetContacts(ByVal username As String) As ArrayList

    Function Send(ByVal PorukaOd As String, ByVal PorukaZa As String, ByVal Poruka As String) As Boolean

    Function Receive(ByVal PorukaZa As String) As PrimljenaPoruka

    Function ReceiveOffline(ByVal PorukaZa As String) As ArrayList
End Interface
