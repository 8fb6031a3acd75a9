' Wraps a remote user-management service for callers in the desktop client, using the WCF client
' base class. Each public member passes its arguments straight to the channel that `ClientBase`
' builds from the configured or supplied endpoint, then returns the service's answer, so any
' transport or service fault reaches the caller as an exception. A caller builds one instance,
' sets credentials and the endpoint address, makes its calls, and then calls `Close`, or `Abort`
' if a call threw. The results are raw byte arrays, `DataSet`s, status codes, or `ByRef` messages.
Imports System.ServiceModel

Namespace Cloud.Management.Korisnici
    
    ''' <summary>
    ''' The debugger steps over these members, so a breakpoint has to go in the calling code or on
    ''' the service side.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class CloudKorisniciClient
        Inherits System.ServiceModel.ClientBase(Of caldeNex.Cloud.Management.Korisnici.ICloudKorisnici)
        Implements caldeNex.Cloud.Management.Korisnici.ICloudKorisnici
        
        ''' <summary>
        ''' Uses the single endpoint that application configuration declares for this contract, and
        ''' fails if there is no such entry or more than one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks a named endpoint entry from configuration, which is needed when several endpoints
        ''' share this contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes its binding and behaviours from the named configuration entry but replaces that
        ''' entry's address with the one given.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration at all, because the caller supplies the binding and the address
        ''' directly.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' `sMessage` is passed `ByRef`, so the service can write a text reply back into the
        ''' caller's variable, and the returned byte array is handed on without being interpreted
        ''' here.
        ''' </summary>
        Public Function GetUserByUserNameWPasswordCheck(ByVal newUserName As String, ByVal newPassword As String, ByRef sMessage As String) As Byte() Implements caldeNex.Cloud.Management.Korisnici.ICloudKorisnici.GetUserByUserNameWPasswordCheck
            Return MyBase.Channel.GetUserByUserNameWPasswordCheck(newUserName, newPassword, sMessage)
        End Function
        
        ''' <summary>
        ''' Returns the service's string reply unchanged, and none of the seven arguments is checked
        ''' or changed on the client side.
        ''' </summary>
        Public Function RegisterNewCloudUser(ByVal newImePrezime As String, ByVal newUserName As String, ByVal newEmail As String, ByVal newPass As String, ByVal newQuestion As String, ByVal newAnswer As String, ByVal Napomena As String) As String Implements caldeNex.Cloud.Management.Korisnici.ICloudKorisnici.RegisterNewCloudUser
            Return MyBase.Channel.RegisterNewCloudUser(newImePrezime, newUserName, newEmail, newPass, newQuestion, newAnswer, Napomena)
        End Function
        
        Public Function RegisterUpdateCloudUserByLocalAdmin(ByVal isNew As Boolean, ByVal AddedUserName As String, ByVal zaFirmu As String, ByVal zahtjevSalje As String) As String Implements caldeNex.Cloud.Management.Korisnici.ICloudKorisnici.RegisterUpdateCloudUserByLocalAdmin
            Return MyBase.Channel.RegisterUpdateCloudUserByLocalAdmin(isNew, AddedUserName, zaFirmu, zahtjevSalje)
        End Function
        
        ''' <summary>
        ''' `GetAllUsersForFirma` returns a byte array while `GetAllUsersWithEmailsForComp` returns
        ''' a `DataSet`, so the two lookups cannot be swapped without changing how the result is
        ''' read.
        ''' </summary>
        Public Function GetAllUsersForFirma(ByVal zaFirmu As String) As Byte() Implements caldeNex.Cloud.Management.Korisnici.ICloudKorisnici.GetAllUsersForFirma
            Return MyBase.Channel.GetAllUsersForFirma(zaFirmu)
        End Function
        
        Public Function GetAllUsersWithEmailsForComp(ByVal zaFirmu As String) As System.Data.DataSet Implements caldeNex.Cloud.Management.Korisnici.ICloudKorisnici.GetAllUsersWithEmailsForComp
            Return MyBase.Channel.GetAllUsersWithEmailsForComp(zaFirmu)
        End Function
        
        Public Function GetUserByUserNameOrEmail(ByVal searchUserName As String, ByVal searchEmail As String, ByVal searchFirma As String) As System.Data.DataSet Implements caldeNex.Cloud.Management.Korisnici.ICloudKorisnici.GetUserByUserNameOrEmail
            Return MyBase.Channel.GetUserByUserNameOrEmail(searchUserName, searchEmail, searchFirma)
        End Function
        
        Public Function ShowUserCompanies(ByVal forUser As String) As System.Data.DataSet Implements caldeNex.Cloud.Management.Korisnici.ICloudKorisnici.ShowUserCompanies
            Return MyBase.Channel.ShowUserCompanies(forUser)
        End Function
        
        ''' <summary>
        ''' The `Short` status and the `ByRef` message both come from the service, and the meaning
        ''' of each status value is decided by the service.
        ''' </summary>
        Public Function ValidacijaLokacije(ByVal forUser As String, ByRef sMessage As String) As Short Implements caldeNex.Cloud.Management.Korisnici.ICloudKorisnici.ValidacijaLokacije
            Return MyBase.Channel.ValidacijaLokacije(forUser, sMessage)
        End Function
        
        ''' <summary>
        ''' The ELI variant differs only in also sending `MachineInfo`, and it reports back through
        ''' the same kind of `Short` status and `ByRef` message.
        ''' </summary>
        Public Function ValidacijaLokacijeELI(ByVal forUser As String, ByVal MachineInfo As String, ByRef sMessage As String) As Short Implements caldeNex.Cloud.Management.Korisnici.ICloudKorisnici.ValidacijaLokacijeELI
            Return MyBase.Channel.ValidacijaLokacijeELI(forUser, MachineInfo, sMessage)
        End Function
        
        ''' <summary>
        ''' `zapamtiLokaciju` is passed on as is, and the `Boolean` result is whatever the service
        ''' decides about the code it was given.
        ''' </summary>
        Public Function ProvjeraAuthCode(ByVal forUser As String, ByVal uneseniAuthCode As String, ByVal zapamtiLokaciju As Boolean, ByRef sMessage As String) As Boolean Implements caldeNex.Cloud.Management.Korisnici.ICloudKorisnici.ProvjeraAuthCode
            Return MyBase.Channel.ProvjeraAuthCode(forUser, uneseniAuthCode, zapamtiLokaciju, sMessage)
        End Function
        
        Public Function ProvjeraAuthCodeELI(ByVal forUser As String, ByVal MachineInfo As String, ByVal uneseniAuthCode As String, ByVal zapamtiLokaciju As Boolean, ByRef sMessage As String) As Boolean Implements caldeNex.Cloud.Management.Korisnici.ICloudKorisnici.ProvjeraAuthCodeELI
            Return MyBase.Channel.ProvjeraAuthCodeELI(forUser, MachineInfo, uneseniAuthCode, zapamtiLokaciju, sMessage)
        End Function
        
        ''' <summary>
        ''' `ShieldForm` reads this status as 0 for a sent email and -1 for an undetermined
        ''' location, and treats any other value as a failure.
        ''' </summary>
        Public Function ResendEmailToVerifyUser(ByVal forUser As String) As Short Implements caldeNex.Cloud.Management.Korisnici.ICloudKorisnici.ResendEmailToVerifyUser
            Return MyBase.Channel.ResendEmailToVerifyUser(forUser)
        End Function
        
        ''' <summary>
        ''' `MoguLiDodatiRekord` reports back through both a `Short` status and `ByRef sMessage`,
        ''' like the location checks.
        ''' </summary>
        Public Function MoguLiDodatiRekord(ByVal userName As String, ByVal FirmaID As String, ByVal MachineInfo As String, ByRef sMessage As String) As Short Implements caldeNex.Cloud.Management.Korisnici.ICloudKorisnici.MoguLiDodatiRekord
            Return MyBase.Channel.MoguLiDodatiRekord(userName, FirmaID, MachineInfo, sMessage)
        End Function
        
        Public Function SpisakLogovanihKorisnika(ByVal zaFirmu As String) As System.Data.DataSet Implements caldeNex.Cloud.Management.Korisnici.ICloudKorisnici.SpisakLogovanihKorisnika
            Return MyBase.Channel.SpisakLogovanihKorisnika(zaFirmu)
        End Function
        
        ''' <summary>
        ''' A `Sub` here still makes a full remote call, so it blocks until the service answers and
        ''' can throw like the functions above.
        ''' </summary>
        Public Sub OdlogujMe(ByVal userName As String, ByVal FirmaID As String, ByVal MachineInfo As String) Implements caldeNex.Cloud.Management.Korisnici.ICloudKorisnici.OdlogujMe
            MyBase.Channel.OdlogujMe(userName, FirmaID, MachineInfo)
        End Sub
        
        Public Sub SaveUserSetting(ByVal isNew As Boolean, ByVal user As String, ByVal Forma As String, ByVal Setovanje As String, ByVal Val1 As String, ByVal Val2 As String) Implements caldeNex.Cloud.Management.Korisnici.ICloudKorisnici.SaveUserSetting
            MyBase.Channel.SaveUserSetting(isNew, user, Forma, Setovanje, Val1, Val2)
        End Sub
        
        Public Sub RemoveUserSetting(ByVal user As String, ByVal Forma As String, ByVal Setovanje As String) Implements caldeNex.Cloud.Management.Korisnici.ICloudKorisnici.RemoveUserSetting
            MyBase.Channel.RemoveUserSetting(user, Forma, Setovanje)
        End Sub
        
        Public Sub RemoveAllUserSettings(ByVal user As String, ByVal isEDI As Boolean) Implements caldeNex.Cloud.Management.Korisnici.ICloudKorisnici.RemoveAllUserSettings
            MyBase.Channel.RemoveAllUserSettings(user, isEDI)
        End Sub
        
        ''' <summary>
        ''' The whole `DataSet` is sent to the service, and any reply arrives only through
        ''' `sMessage`.
        ''' </summary>
        Public Sub SAveUserParcijalno(ByVal userDS As System.Data.DataSet, ByRef sMessage As String) Implements caldeNex.Cloud.Management.Korisnici.ICloudKorisnici.SAveUserParcijalno
            MyBase.Channel.SAveUserParcijalno(userDS, sMessage)
        End Sub
        
        Public Sub ObrisiStareKorisnike(ByVal FirmaID As String, ByVal xKorisnici As String) Implements caldeNex.Cloud.Management.Korisnici.ICloudKorisnici.ObrisiStareKorisnike
            MyBase.Channel.ObrisiStareKorisnike(FirmaID, xKorisnici)
        End Sub
    End Class
End Namespace
