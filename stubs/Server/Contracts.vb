' Stand-in for the server side of the cloud's WCF contracts ICloudCommon and ICloudKorisnici
' (client side: caldeNex/src/Cloud/Management). Same contract names, namespace, actions and
' parameters as the client, only the operations the program calls.

<ServiceContract(Name:="ICloudCommon", [Namespace]:="http://tempuri.org/")>
Public Interface ICloudCommon

    <OperationContract(Action:="http://tempuri.org/ICloudCommon/CloudStatus", ReplyAction:="http://tempuri.org/ICloudCommon/CloudStatusResponse")>
    Function CloudStatus() As String

    <OperationContract(Action:="http://tempuri.org/ICloudCommon/TraziPrijateljeZahtjev", ReplyAction:="http://tempuri.org/ICloudCommon/TraziPrijateljeZahtjevResponse")>
    Function TraziPrijateljeZahtjev(ByVal searchUserName As String, ByVal searchEmail As String) As DataSet

    <OperationContract(Action:="http://tempuri.org/ICloudCommon/PosaljiRequest", ReplyAction:="http://tempuri.org/ICloudCommon/PosaljiRequestResponse")>
    Function PosaljiRequest(ByVal OdKorisnika As String, ByVal ZaKorisnikaGuid As Guid) As String

    <OperationContract(Action:="http://tempuri.org/ICloudCommon/Prijatelji_ListaNovihZahtjeva", ReplyAction:="http://tempuri.org/ICloudCommon/Prijatelji_ListaNovihZahtjevaResponse")>
    Function Prijatelji_ListaNovihZahtjeva(ByVal zaKorisnika As String) As DataSet

    <OperationContract(IsOneWay:=True, Action:="http://tempuri.org/ICloudCommon/Prijatelji_PrihvatiOdbijZahtjev")>
    Sub Prijatelji_PrihvatiOdbijZahtjev(ByVal ZahtjevID As Integer, ByVal Vrsta As Byte, ByVal Username As String, ByVal kontaktUsername As String)

End Interface

<ServiceContract(Name:="ICloudKorisnici", [Namespace]:="http://tempuri.org/")>
Public Interface ICloudKorisnici

    <OperationContract(Action:="http://tempuri.org/ICloudKorisnici/ShowUserCompanies", ReplyAction:="http://tempuri.org/ICloudKorisnici/ShowUserCompaniesResponse")>
    Function ShowUserCompanies(ByVal forUser As String) As DataSet

    <OperationContract(Action:="http://tempuri.org/ICloudKorisnici/ValidacijaLokacije", ReplyAction:="http://tempuri.org/ICloudKorisnici/ValidacijaLokacijeResponse")>
    Function ValidacijaLokacije(ByVal forUser As String, ByRef sMessage As String) As Short

    <OperationContract(Action:="http://tempuri.org/ICloudKorisnici/ProvjeraAuthCode", ReplyAction:="http://tempuri.org/ICloudKorisnici/ProvjeraAuthCodeResponse")>
    Function ProvjeraAuthCode(ByVal forUser As String, ByVal uneseniAuthCode As String, ByVal zapamtiLokaciju As Boolean, ByRef sMessage As String) As Boolean

    <OperationContract(Action:="http://tempuri.org/ICloudKorisnici/ResendEmailToVerifyUser", ReplyAction:="http://tempuri.org/ICloudKorisnici/ResendEmailToVerifyUserResponse")>
    Function ResendEmailToVerifyUser(ByVal forUser As String) As Short

End Interface
