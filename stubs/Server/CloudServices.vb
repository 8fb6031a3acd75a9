' Stand-in for the cloud's WCF services CloudCommon.svc and CloudKorisnici.svc (hosted by Program
' with ServiceHost and basicHttpBinding), working on the shared State.
Public Class CloudCommonService
    Implements ICloudCommon

    Public Function CloudStatus() As String Implements ICloudCommon.CloudStatus
        SyncLock Lock
            Log("WCF CloudStatus")
            Return "OnLine|" & SignedIn.Count & If(Notice <> "", "|" & Notice, "")
        End SyncLock
    End Function

    Public Function TraziPrijateljeZahtjev(searchUserName As String, searchEmail As String) As DataSet Implements ICloudCommon.TraziPrijateljeZahtjev
        Log("WCF TraziPrijateljeZahtjev " & searchUserName & " " & searchEmail)
        Dim ds As New DataSet("ListaUsera")
        Dim t = ds.Tables.Add("Korisnici")
        t.Columns.Add("US_LOGIN", GetType(String))
        t.Columns.Add("Email", GetType(String))
        t.Columns.Add("ImePrezime", GetType(String))
        t.Columns.Add("USERID", GetType(Guid))
        ' A field that is empty or "%" does not narrow the search; a user matches when any other field matches.
        Dim byName = Not String.IsNullOrEmpty(searchUserName) AndAlso searchUserName <> "%"
        Dim byMail = Not String.IsNullOrEmpty(searchEmail) AndAlso searchEmail <> "%"
        SyncLock Lock
            For Each r As DataRow In Data.Tables("Korisnik").Rows
                If (Not byName AndAlso Not byMail) OrElse (byName AndAlso LikeMatch(r("Login"), searchUserName)) OrElse
                   (byMail AndAlso LikeMatch(r("Email"), searchEmail)) Then
                    t.Rows.Add(r("Login"), r("Email"), r("ImePrezime"), New Guid(CStr(r("Guid"))))
                End If
            Next
        End SyncLock
        Return ds
    End Function

    Public Function PosaljiRequest(OdKorisnika As String, ZaKorisnikaGuid As Guid) As String Implements ICloudCommon.PosaljiRequest
        Log("WCF PosaljiRequest " & OdKorisnika & " -> " & ZaKorisnikaGuid.ToString)
        SyncLock Lock
            Dim od = User(OdKorisnika), za = UserByGuid(ZaKorisnikaGuid)
            If od Is Nothing OrElse za Is Nothing Then Return "Unknown user."
            If od Is za Then Return "You cannot send a friend request to yourself."
            If Friendship(od("Login"), za("Login")) IsNot Nothing Then Return "You are already friends with " & za("ImePrezime") & "."
            If OpenRequest(od("Login"), za("Login")) IsNot Nothing Then Return "A friend request between you and " & za("ImePrezime") & " is already waiting."
            AddRequest(od("Login"), za("Login"))
            Return ""
        End SyncLock
    End Function

    Public Function Prijatelji_ListaNovihZahtjeva(zaKorisnika As String) As DataSet Implements ICloudCommon.Prijatelji_ListaNovihZahtjeva
        Log("WCF Prijatelji_ListaNovihZahtjeva " & zaKorisnika)
        Dim ds As New DataSet("Prijatelji")
        Dim t = ds.Tables.Add("Zahtjevi")
        t.Columns.Add("REQ_ID", GetType(Integer))
        t.Columns.Add("REQ_Zahtjev", GetType(String))
        t.Columns.Add("posiljalacUsername", GetType(String))
        t.Columns.Add("primalacUsername", GetType(String))
        SyncLock Lock
            For Each r As DataRow In Data.Tables("Zahtjev").Rows
                If String.Equals(r("Za"), zaKorisnika, StringComparison.OrdinalIgnoreCase) Then
                    Dim od = User(r("Od"))
                    t.Rows.Add(r("REQ_ID"), od("ImePrezime") & " (" & od("Login") & ") wants to add you as a friend", od("Login"), r("Za"))
                End If
            Next
        End SyncLock
        Return ds
    End Function

    Public Sub Prijatelji_PrihvatiOdbijZahtjev(ZahtjevID As Integer, Vrsta As Byte, Username As String, kontaktUsername As String) Implements ICloudCommon.Prijatelji_PrihvatiOdbijZahtjev
        Log("WCF Prijatelji_PrihvatiOdbijZahtjev " & ZahtjevID & " " & Vrsta & " " & Username & " " & kontaktUsername)
        SyncLock Lock
            Dim r = RequestById(ZahtjevID)
            If r Is Nothing Then Return
            If Vrsta = 1 Then AddFriends(r("Od"), r("Za"))
            Data.Tables("Zahtjev").Rows.Remove(r)
        End SyncLock
    End Sub

End Class

Public Class CloudKorisniciService
    Implements ICloudKorisnici

    Public Function ShowUserCompanies(forUser As String) As DataSet Implements ICloudKorisnici.ShowUserCompanies
        Log("WCF ShowUserCompanies " & forUser)
        Dim ds As New DataSet("Firme")
        Dim t = ds.Tables.Add("Firma")
        For Each c In {"FirmaID", "F_FIRMAIME", "F_URI", "P_NAZIV"}
            t.Columns.Add(c, GetType(String))
        Next
        SyncLock Lock
            For Each link As DataRow In Data.Tables("KorisnikFirma").Rows
                If Not String.Equals(link("Login"), forUser, StringComparison.OrdinalIgnoreCase) Then Continue For
                For Each f As DataRow In Data.Tables("Firma").Rows
                    If CStr(f("FirmaID")) = CStr(link("FirmaID")) Then t.Rows.Add(f("FirmaID"), f("F_FIRMAIME"), f("F_URI"), f("P_NAZIV"))
                Next
            Next
        End SyncLock
        Return ds
    End Function

    Public Function ValidacijaLokacije(forUser As String, ByRef sMessage As String) As Short Implements ICloudKorisnici.ValidacijaLokacije
        Log("WCF ValidacijaLokacije " & forUser)
        SyncLock Lock
            Dim u = User(forUser)
            If u Is Nothing Then
                sMessage = "Unknown user."
                Return 1
            End If
            If CStr(u("Lokacija")).ToLowerInvariant = "true" Then
                sMessage = ""
                Return 0
            End If
            PendingCheck.Add(forUser)
            If Not HasEmail(u) Then
                sMessage = "This location is not authorised and the user has no e-mail address for the activation code."
                Return 3
            End If
            IssueCode(u("Login"))
            sMessage = "This location is not authorised. An activation code was sent to " & u("Email") & "."
            Return 2
        End SyncLock
    End Function

    Public Function ProvjeraAuthCode(forUser As String, uneseniAuthCode As String, zapamtiLokaciju As Boolean, ByRef sMessage As String) As Boolean Implements ICloudKorisnici.ProvjeraAuthCode
        Log("WCF ProvjeraAuthCode " & forUser & " " & uneseniAuthCode & " " & zapamtiLokaciju)
        SyncLock Lock
            Dim u = User(forUser)
            If u Is Nothing OrElse Not PendingCheck.Contains(forUser) OrElse Not LastCode.ContainsKey(forUser) Then
                sMessage = "No activation code was issued for this user."
                Return False
            End If
            If Not String.Equals(If(uneseniAuthCode, "").Trim, LastCode(forUser), StringComparison.OrdinalIgnoreCase) Then
                sMessage = "Wrong activation code for this location."
                Return False
            End If
            PendingCheck.Remove(forUser)
            If zapamtiLokaciju Then u("Lokacija") = "true"
            sMessage = ""
            Return True
        End SyncLock
    End Function

    Public Function ResendEmailToVerifyUser(forUser As String) As Short Implements ICloudKorisnici.ResendEmailToVerifyUser
        Log("WCF ResendEmailToVerifyUser " & forUser)
        SyncLock Lock
            Dim u = User(forUser)
            If u Is Nothing OrElse Not PendingCheck.Contains(forUser) Then Return -1
            If Not HasEmail(u) Then Return 1
            IssueCode(u("Login"))
            Return 0
        End SyncLock
    End Function

End Class
