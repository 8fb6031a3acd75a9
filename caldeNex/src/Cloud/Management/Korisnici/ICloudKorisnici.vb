' Declares a second WCF service contract that has only blocking operations, with no Begin/End
' pairs. Several operations pass a ByRef String alongside their return value. WCF carries such a
' parameter in both the request and the reply, so the service's text ends up in the caller's
' variable after the call. Results travel as byte arrays, DataSets, strings, Short codes or
' Booleans. The Subs still wait for a reply, because none is marked one-way. ValidacijaLokacije
' and ProvjeraAuthCode each have an ELI variant that adds a MachineInfo string.
Option Strict On
Option Explicit On


Namespace Cloud.Management.Korisnici
    
    ''' <summary>
    ''' ConfigurationName must match the contract name used by the client endpoint in configuration
    ''' for this interface to be found.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="Cloud.Management.Korisnici.ICloudKorisnici")>  _
    Public Interface ICloudKorisnici
        
        ''' <summary>
        ''' Returns raw bytes rather than a DataSet, so the caller must know how to decode them; the
        ''' ByRef message is written back from the reply even when the byte result is empty or
        ''' Nothing.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudKorisnici/GetUserByUserNameWPasswordCheck", ReplyAction:="http://tempuri.org/ICloudKorisnici/GetUserByUserNameWPasswordCheckResponse")>  _
        Function GetUserByUserNameWPasswordCheck(ByVal newUserName As String, ByVal newPassword As String, ByRef sMessage As String) As Byte()
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudKorisnici/RegisterNewCloudUser", ReplyAction:="http://tempuri.org/ICloudKorisnici/RegisterNewCloudUserResponse")>  _
        Function RegisterNewCloudUser(ByVal newImePrezime As String, ByVal newUserName As String, ByVal newEmail As String, ByVal newPass As String, ByVal newQuestion As String, ByVal newAnswer As String, ByVal Napomena As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudKorisnici/RegisterUpdateCloudUserByLocalAdmin", ReplyAction:="http://tempuri.org/ICloudKorisnici/RegisterUpdateCloudUserByLocalAdminResponse")>  _
        Function RegisterUpdateCloudUserByLocalAdmin(ByVal isNew As Boolean, ByVal AddedUserName As String, ByVal zaFirmu As String, ByVal zahtjevSalje As String) As String
        
        ''' <summary>
        ''' Takes the same company argument as the next operation, but the result comes back as
        ''' bytes instead of a DataSet.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudKorisnici/GetAllUsersForFirma", ReplyAction:="http://tempuri.org/ICloudKorisnici/GetAllUsersForFirmaResponse")>  _
        Function GetAllUsersForFirma(ByVal zaFirmu As String) As Byte()
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudKorisnici/GetAllUsersWithEmailsForComp", ReplyAction:="http://tempuri.org/ICloudKorisnici/GetAllUsersWithEmailsForCompResponse")>  _
        Function GetAllUsersWithEmailsForComp(ByVal zaFirmu As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudKorisnici/GetUserByUserNameOrEmail", ReplyAction:="http://tempuri.org/ICloudKorisnici/GetUserByUserNameOrEmailResponse")>  _
        Function GetUserByUserNameOrEmail(ByVal searchUserName As String, ByVal searchEmail As String, ByVal searchFirma As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudKorisnici/ShowUserCompanies", ReplyAction:="http://tempuri.org/ICloudKorisnici/ShowUserCompaniesResponse")>  _
        Function ShowUserCompanies(ByVal forUser As String) As System.Data.DataSet
        
        ''' <summary>
        ''' Returns a Short code and fills sMessage through the reply, so callers should read both
        ''' values after the call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudKorisnici/ValidacijaLokacije", ReplyAction:="http://tempuri.org/ICloudKorisnici/ValidacijaLokacijeResponse")>  _
        Function ValidacijaLokacije(ByVal forUser As String, ByRef sMessage As String) As Short
        
        ''' <summary>
        ''' Has the same shape as ValidacijaLokacije with a MachineInfo string inserted before
        ''' sMessage; the two are separate wire operations, so switching between them changes which
        ''' service action runs.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudKorisnici/ValidacijaLokacijeELI", ReplyAction:="http://tempuri.org/ICloudKorisnici/ValidacijaLokacijeELIResponse")>  _
        Function ValidacijaLokacijeELI(ByVal forUser As String, ByVal MachineInfo As String, ByRef sMessage As String) As Short
        
        ''' <summary>
        ''' zapamtiLokaciju is sent as a Boolean along with the entered code; the Boolean result and
        ''' the ByRef message both come back in the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudKorisnici/ProvjeraAuthCode", ReplyAction:="http://tempuri.org/ICloudKorisnici/ProvjeraAuthCodeResponse")>  _
        Function ProvjeraAuthCode(ByVal forUser As String, ByVal uneseniAuthCode As String, ByVal zapamtiLokaciju As Boolean, ByRef sMessage As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudKorisnici/ProvjeraAuthCodeELI", ReplyAction:="http://tempuri.org/ICloudKorisnici/ProvjeraAuthCodeELIResponse")>  _
        Function ProvjeraAuthCodeELI(ByVal forUser As String, ByVal MachineInfo As String, ByVal uneseniAuthCode As String, ByVal zapamtiLokaciju As Boolean, ByRef sMessage As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudKorisnici/ResendEmailToVerifyUser", ReplyAction:="http://tempuri.org/ICloudKorisnici/ResendEmailToVerifyUserResponse")>  _
        Function ResendEmailToVerifyUser(ByVal forUser As String) As Short
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudKorisnici/MoguLiDodatiRekord", ReplyAction:="http://tempuri.org/ICloudKorisnici/MoguLiDodatiRekordResponse")>  _
        Function MoguLiDodatiRekord(ByVal userName As String, ByVal FirmaID As String, ByVal MachineInfo As String, ByRef sMessage As String) As Short
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudKorisnici/SpisakLogovanihKorisnika", ReplyAction:="http://tempuri.org/ICloudKorisnici/SpisakLogovanihKorisnikaResponse")>  _
        Function SpisakLogovanihKorisnika(ByVal zaFirmu As String) As System.Data.DataSet
        
        ''' <summary>
        ''' Although a Sub, it is not one-way, so the caller blocks until the service replies, and
        ''' any fault surfaces as an exception.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudKorisnici/OdlogujMe", ReplyAction:="http://tempuri.org/ICloudKorisnici/OdlogujMeResponse")>  _
        Sub OdlogujMe(ByVal userName As String, ByVal FirmaID As String, ByVal MachineInfo As String)
        
        ''' <summary>
        ''' Setting values go as two separate strings, so any richer data must be encoded into them
        ''' by the caller.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudKorisnici/SaveUserSetting", ReplyAction:="http://tempuri.org/ICloudKorisnici/SaveUserSettingResponse")>  _
        Sub SaveUserSetting(ByVal isNew As Boolean, ByVal user As String, ByVal Forma As String, ByVal Setovanje As String, ByVal Val1 As String, ByVal Val2 As String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudKorisnici/RemoveUserSetting", ReplyAction:="http://tempuri.org/ICloudKorisnici/RemoveUserSettingResponse")>  _
        Sub RemoveUserSetting(ByVal user As String, ByVal Forma As String, ByVal Setovanje As String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudKorisnici/RemoveAllUserSettings", ReplyAction:="http://tempuri.org/ICloudKorisnici/RemoveAllUserSettingsResponse")>  _
        Sub RemoveAllUserSettings(ByVal user As String, ByVal isEDI As Boolean)
        
        ''' <summary>
        ''' The DataSet is ByVal, so changes the service makes to it are not sent back; only
        ''' sMessage returns through the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudKorisnici/SAveUserParcijalno", ReplyAction:="http://tempuri.org/ICloudKorisnici/SAveUserParcijalnoResponse")>  _
        Sub SAveUserParcijalno(ByVal userDS As System.Data.DataSet, ByRef sMessage As String)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ICloudKorisnici/ObrisiStareKorisnike", ReplyAction:="http://tempuri.org/ICloudKorisnici/ObrisiStareKorisnikeResponse")>  _
        Sub ObrisiStareKorisnike(ByVal FirmaID As String, ByVal xKorisnici As String)
        
    End Interface
    
End Namespace
