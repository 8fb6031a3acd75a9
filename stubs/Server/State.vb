' Stand-in for the cloud's user database: the in-memory state shared by the WCF services, the sign-in
' endpoint and the chat server, seeded from data.xml. Every access holds SyncLock Lock.
Public Module State

    Public ReadOnly Lock As New Object
    Public Data As DataSet
    Public DataFolder As String
    Public Notice As String = ""
    Public ReadOnly SignedIn As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly LastCode As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    ' Users whose location was found unauthorised and not yet confirmed by a code.
    Public ReadOnly PendingCheck As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly Rnd As New Random

    Public Sub Load(folder As String)
        DataFolder = folder
        Data = New DataSet("StandIn")
        AddTable("Korisnik", "Login", "Lozinka", "Email", "ImePrezime", "Guid", "Lokacija")
        AddTable("Firma", "FirmaID", "F_FIRMAIME", "F_URI", "P_NAZIV")
        AddTable("KorisnikFirma", "Login", "FirmaID")
        AddTable("Zahtjev", "Od", "Za").Columns.Add("REQ_ID", GetType(Integer))
        AddTable("Prijatelj", "Login1", "Login2")
        Data.ReadXml(Path.Combine(folder, "data.xml"), XmlReadMode.IgnoreSchema)
    End Sub

    Private Function AddTable(name As String, ParamArray columns As String()) As DataTable
        Dim t = Data.Tables.Add(name)
        For Each c In columns
            t.Columns.Add(c, GetType(String))
        Next
        Return t
    End Function

    Public Function User(login As String) As DataRow
        If login Is Nothing Then Return Nothing
        For Each r As DataRow In Data.Tables("Korisnik").Rows
            If String.Equals(r("Login"), login, StringComparison.OrdinalIgnoreCase) Then Return r
        Next
        Return Nothing
    End Function

    Public Function UserByGuid(id As Guid) As DataRow
        For Each r As DataRow In Data.Tables("Korisnik").Rows
            If New Guid(CStr(r("Guid"))) = id Then Return r
        Next
        Return Nothing
    End Function

    Public Function HasEmail(u As DataRow) As Boolean
        Return Not String.IsNullOrWhiteSpace(u("Email").ToString)
    End Function

    Private Function Same(a As Object, b As String) As Boolean
        Return String.Equals(CStr(a), b, StringComparison.OrdinalIgnoreCase)
    End Function

    Public Function Friendship(a As String, b As String) As DataRow
        For Each r As DataRow In Data.Tables("Prijatelj").Rows
            If (Same(r("Login1"), a) AndAlso Same(r("Login2"), b)) OrElse (Same(r("Login1"), b) AndAlso Same(r("Login2"), a)) Then Return r
        Next
        Return Nothing
    End Function

    ' Makes two known users friends; False when they already are (or one is unknown / the same).
    Public Function AddFriends(a As String, b As String) As Boolean
        Dim ua = User(a), ub = User(b)
        If ua Is Nothing OrElse ub Is Nothing OrElse ua Is ub OrElse Friendship(a, b) IsNot Nothing Then Return False
        Data.Tables("Prijatelj").Rows.Add(ua("Login"), ub("Login"))
        Return True
    End Function

    Public Function RemoveFriends(a As String, b As String) As Boolean
        Dim r = Friendship(a, b)
        If r Is Nothing Then Return False
        Data.Tables("Prijatelj").Rows.Remove(r)
        Return True
    End Function

    Public Function OpenRequest(a As String, b As String) As DataRow
        For Each r As DataRow In Data.Tables("Zahtjev").Rows
            If (Same(r("Od"), a) AndAlso Same(r("Za"), b)) OrElse (Same(r("Od"), b) AndAlso Same(r("Za"), a)) Then Return r
        Next
        Return Nothing
    End Function

    Public Function RequestById(id As Integer) As DataRow
        For Each r As DataRow In Data.Tables("Zahtjev").Rows
            If CInt(r("REQ_ID")) = id Then Return r
        Next
        Return Nothing
    End Function

    Public Function AddRequest(od As String, za As String) As Integer
        Dim id As Integer = 1
        For Each r As DataRow In Data.Tables("Zahtjev").Rows
            id = Math.Max(id, CInt(r("REQ_ID")) + 1)
        Next
        Data.Tables("Zahtjev").Rows.Add(od, za, id)
        Return id
    End Function

    ' Issues a new 5-character activation code for the user (kept here instead of being mailed).
    Public Function IssueCode(login As String) As String
        Const chars As String = "ABCDEFGHJKLMNPQRSTUVWXYZ23456789"
        Dim code As String = ""
        For i = 1 To 5
            code &= chars(Rnd.Next(chars.Length))
        Next
        LastCode(login) = code
        Return code
    End Function

    ' SQL LIKE-ish, case-insensitive: % is any text.
    Public Function LikeMatch(value As Object, pattern As String) As Boolean
        Dim rx = "^" & Text.RegularExpressions.Regex.Escape(pattern).Replace("%", ".*") & "$"
        Return Text.RegularExpressions.Regex.IsMatch(value.ToString, rx, Text.RegularExpressions.RegexOptions.IgnoreCase)
    End Function

    Public Sub Log(text As String)
        Console.Error.WriteLine(DateTime.Now.ToString("HH:mm:ss") & " " & text)
    End Sub

End Module
