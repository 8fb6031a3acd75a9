' Stand-in for the cloud's chat server: lorneTra.Cloud.ChatLibrary.IServer as a .NET Remoting
' singleton ("ChatServer.soap" on the HttpChannel of Program). Friendships are the shared State.
Public Class ChatServer
    Inherits MarshalByRefObject
    Implements IServer

    Private ReadOnly Online As New Dictionary(Of String, Boolean)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly Queued As New Dictionary(Of String, Queue(Of PrimljenaPoruka))(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly Offline As New Dictionary(Of String, ArrayList)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' Returning Nothing gives this singleton a lease that never ends, unlike the
    ''' MarshalByRefObject default lease, which ends after a few idle minutes, after which Remoting
    ''' makes a new singleton; here that would empty the Online, Queued and Offline dictionaries,
    ''' which live in this instance and not in State.
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

#Disable Warning BC40008 ' the two obsolete members must still be implemented
    Public Function SignUp(username As String, password As String) As Boolean Implements IServer.SignUp
        Log("Chat SignUp " & username)
        SyncLock Lock
            If String.IsNullOrEmpty(username) OrElse User(username) IsNot Nothing Then Return False
            Data.Tables("Korisnik").Rows.Add(username, password, "", username, Guid.NewGuid.ToString, "false")
            Return True
        End SyncLock
    End Function

    Public Function ChangePassword(username As String, curPassword As String, newPassword As String) As Boolean Implements IServer.ChangePassword
        Log("Chat ChangePassword " & username)
        SyncLock Lock
            Dim u = User(username)
            If u Is Nothing OrElse CStr(u("Lozinka")) <> curPassword Then Return False
            u("Lozinka") = newPassword
            Return True
        End SyncLock
    End Function

#Enable Warning BC40008

    Public Function SignIn(username As String, visible As Boolean) As Boolean Implements IServer.SignIn
        Log("Chat SignIn " & username & " " & visible)
        SyncLock Lock
            If User(username) Is Nothing Then Return False
            Online(username) = visible
            Return True
        End SyncLock
    End Function

    Public Function SignOut(username As String) As Boolean Implements IServer.SignOut
        Log("Chat SignOut " & username)
        SyncLock Lock
            Queued.Remove(username)
            Return Online.Remove(username)
        End SyncLock
    End Function

    Public Function IsLoggedIn(username As String) As Boolean Implements IServer.IsLoggedIn
        SyncLock Lock
            Return Online.ContainsKey(username)
        End SyncLock
    End Function

    Public Function IsVisible(username As String) As Boolean Implements IServer.IsVisible
        SyncLock Lock
            Return Online.ContainsKey(username) AndAlso Online(username)
        End SyncLock
    End Function

    Public Function AddContact(ZahtjevID As Integer, username As String, contact As String) As Boolean Implements IServer.AddContact
        Log("Chat AddContact " & ZahtjevID & " " & username & " " & contact)
        SyncLock Lock
            Dim r = RequestById(ZahtjevID)
            If r IsNot Nothing Then Data.Tables("Zahtjev").Rows.Remove(r)
            Return AddFriends(username, contact)
        End SyncLock
    End Function

    Public Function RemoveContact(username As String, contact As String) As Boolean Implements IServer.RemoveContact
        Log("Chat RemoveContact " & username & " " & contact)
        SyncLock Lock
            Return RemoveFriends(username, contact)
        End SyncLock
    End Function

    Public Function GetContacts(username As String) As ArrayList Implements IServer.GetContacts
        Log("Chat GetContacts " & username)
        Dim list As New ArrayList
        SyncLock Lock
            For Each r As DataRow In Data.Tables("Prijatelj").Rows
                Dim other As String = Nothing
                If String.Equals(r("Login1"), username, StringComparison.OrdinalIgnoreCase) Then other = r("Login2")
                If String.Equals(r("Login2"), username, StringComparison.OrdinalIgnoreCase) Then other = r("Login1")
                If other IsNot Nothing Then list.Add(New clsKontakti(other, User(other)("ImePrezime"), 1))
            Next
        End SyncLock
        Return list
    End Function

    Public Function Send(PorukaOd As String, PorukaZa As String, Poruka As String) As Boolean Implements IServer.Send
        Log("Chat Send " & PorukaOd & " -> " & PorukaZa)
        SyncLock Lock
            If User(PorukaZa) Is Nothing Then Return False
            Dim msg As New PrimljenaPoruka(Poruka, PorukaOd)
            If Online.ContainsKey(PorukaZa) Then
                If Not Queued.ContainsKey(PorukaZa) Then Queued(PorukaZa) = New Queue(Of PrimljenaPoruka)
                Queued(PorukaZa).Enqueue(msg)
            Else
                If Not Offline.ContainsKey(PorukaZa) Then Offline(PorukaZa) = New ArrayList
                Offline(PorukaZa).Add(msg)
            End If
            Return True
        End SyncLock
    End Function

    Public Function Receive(PorukaZa As String) As PrimljenaPoruka Implements IServer.Receive
        SyncLock Lock
            If Not Queued.ContainsKey(PorukaZa) OrElse Queued(PorukaZa).Count = 0 Then Return Nothing
            Return Queued(PorukaZa).Dequeue()
        End SyncLock
    End Function

    Public Function ReceiveOffline(PorukaZa As String) As ArrayList Implements IServer.ReceiveOffline
        Log("Chat ReceiveOffline " & PorukaZa)
        SyncLock Lock
            Dim list As New ArrayList
            If Offline.ContainsKey(PorukaZa) Then
                list = Offline(PorukaZa)
                Offline.Remove(PorukaZa)
            End If
            Return list
        End SyncLock
    End Function

End Class
